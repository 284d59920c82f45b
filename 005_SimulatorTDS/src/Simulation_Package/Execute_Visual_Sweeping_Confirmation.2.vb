' Defines an internal event message with no payload, registered with the SMEventMessage base under
' the fixed number 7. Copy and ToText meet the framework interfaces and have no fields to handle.
Imports SMSupport
Imports SySimFWK
Imports SySimFWK.CoreUtils

Namespace Simulation_Package
  <Serializable()> _
  Friend Class Execute_Visual_Sweeping_Confirmation
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    ''' <summary>
    ''' Both constructors hard-code 7 instead of using this constant, so any change must be made in
    ''' all three places.
    ''' </summary>
    Public Const Id As Integer = 7
    Public Overrides Function GetStudioId() As String
      Return "251f7306-bf23-419e-bfe1-c726b50e7a4b"
    End Function
    Public Overrides Function GetMessageName() As String
      Return "Simulation_Package.Execute_Visual_Sweeping_Confirmation"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.Internal
    End Function
    Public Sub New()
      MyBase.New(7, Nothing)
    End Sub
    Public Sub New(ByVal Sndr As Object)
      MyBase.New(7, Sndr)
    End Sub
    ''' <summary>
    ''' DirectCast only checks the origin's type, throwing InvalidCastException on a mismatch; the
    ''' result is always False.
    ''' </summary>
    Public Overloads Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As Execute_Visual_Sweeping_Confirmation = DirectCast(POrigin, Execute_Visual_Sweeping_Confirmation)
      End If
      Return varResult
    End Function

    ''' <summary>
    ''' When ShowContainment is True this yields "()"; otherwise Txt stays as it was.
    ''' </summary>
    Public Overloads Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
      If ShowContainment = True Then
        Txt = Txt & "("c
      End If
      If ShowContainment = True Then
        Txt = Txt & ")"c
      End If
    End Sub
  End Class
End Namespace
