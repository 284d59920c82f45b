' Defines an internal event message with no payload, registered with the SMEventMessage base under
' the fixed number 8. Its Copy and ToText meet the framework interfaces but have no fields.
Imports SMSupport
Imports SySimFWK
Imports SySimFWK.CoreUtils

Namespace Simulation_Package
  <Serializable()> _
  Friend Class Request_Acknowledgement
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    ''' <summary>
    ''' Both constructors pass the literal 8 directly, so this constant and those literals must
    ''' always agree.
    ''' </summary>
    Public Const Id As Integer = 8
    Public Overrides Function GetStudioId() As String
      Return "28425986-558e-4066-af61-967104bc8a9e"
    End Function
    Public Overrides Function GetMessageName() As String
      Return "Simulation_Package.Request_Acknowledgement"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.Internal
    End Function
    Public Sub New()
      MyBase.New(8, Nothing)
    End Sub
    Public Sub New(ByVal Sndr As Object)
      MyBase.New(8, Sndr)
    End Sub
    ''' <summary>
    ''' The cast only rejects an origin of another type; because there is nothing to transfer, the
    ''' method reports no change.
    ''' </summary>
    Public Overloads Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As Request_Acknowledgement = DirectCast(POrigin, Request_Acknowledgement)
      End If
      Return varResult
    End Function

    ''' <summary>
    ''' When ShowContainment is True, "()" is appended; otherwise nothing is appended.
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
