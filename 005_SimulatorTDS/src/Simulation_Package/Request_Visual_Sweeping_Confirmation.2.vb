' Defines an internal event message with no data, given to the SMEventMessage base with the fixed
' number 6. Copy and ToText meet the framework interfaces without any fields to handle.
Imports SMSupport
Imports SySimFWK
Imports SySimFWK.CoreUtils

Namespace Simulation_Package
  <Serializable()> _
  Friend Class Request_Visual_Sweeping_Confirmation
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    ''' <summary>
    ''' Must match the literal 6 in both constructors, which do not use this constant.
    ''' </summary>
    Public Const Id As Integer = 6
    Public Overrides Function GetStudioId() As String
      Return "23330e0e-50ce-458e-93f3-b9c56d5cd8b1"
    End Function
    Public Overrides Function GetMessageName() As String
      Return "Simulation_Package.Request_Visual_Sweeping_Confirmation"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.Internal
    End Function
    Public Sub New()
      MyBase.New(6, Nothing)
    End Sub
    Public Sub New(ByVal Sndr As Object)
      MyBase.New(6, Sndr)
    End Sub
    ''' <summary>
    ''' DirectCast throws InvalidCastException for a wrong-typed origin; otherwise the result is
    ''' False, because no field can change.
    ''' </summary>
    Public Overloads Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As Request_Visual_Sweeping_Confirmation = DirectCast(POrigin, Request_Visual_Sweeping_Confirmation)
      End If
      Return varResult
    End Function

    ''' <summary>
    ''' Writes "()" when ShowContainment is True and nothing otherwise.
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
