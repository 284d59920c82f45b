' Defines an internal event message that carries no data, handed to the SMEventMessage base with
' the fixed number 15. Copy and ToText meet the framework interfaces with nothing to transfer or
' print.
Imports SMSupport
Imports SySimFWK
Imports SySimFWK.CoreUtils

Namespace Simulation_Package
  <Serializable()> _
  Friend Class Execute_DRFC
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    ''' <summary>
    ''' Must agree with the literal 15 in both constructors, because they do not reference this
    ''' constant.
    ''' </summary>
    Public Const Id As Integer = 15
    Public Overrides Function GetStudioId() As String
      Return "4da595c8-87f7-46b9-b691-96d6f211c7b7"
    End Function
    Public Overrides Function GetMessageName() As String
      Return "Simulation_Package.Execute_DRFC"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.Internal
    End Function
    Public Sub New()
      MyBase.New(15, Nothing)
    End Sub
    Public Sub New(ByVal Sndr As Object)
      MyBase.New(15, Sndr)
    End Sub
    ''' <summary>
    ''' A wrong-typed origin makes DirectCast throw; any other input returns False, since there are
    ''' no fields.
    ''' </summary>
    Public Overloads Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As Execute_DRFC = DirectCast(POrigin, Execute_DRFC)
      End If
      Return varResult
    End Function

    ''' <summary>
    ''' Only the "()" wrapper is written, and only when ShowContainment is True.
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
