' Defines an internal event message with no data, passed to the SMEventMessage base under the
' fixed number 13. Its Copy and ToText meet the framework interfaces and have no fields to handle.
Imports SMSupport
Imports SySimFWK
Imports SySimFWK.CoreUtils

Namespace Simulation_Package
  <Serializable()> _
  Friend Class Msg_Start_Initialisation
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    ''' <summary>
    ''' The constructors pass the literal 13 rather than this constant, so the two values must be
    ''' kept equal.
    ''' </summary>
    Public Const Id As Integer = 13
    Public Overrides Function GetStudioId() As String
      Return "43d2568f-f9e5-4e3f-b652-23542d4d1205"
    End Function
    Public Overrides Function GetMessageName() As String
      Return "Simulation_Package.Msg_Start_Initialisation"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.Internal
    End Function
    Public Sub New()
      MyBase.New(13, Nothing)
    End Sub
    Public Sub New(ByVal Sndr As Object)
      MyBase.New(13, Sndr)
    End Sub
    ''' <summary>
    ''' DirectCast only validates the origin's type; with nothing to transfer, the method always
    ''' returns False.
    ''' </summary>
    Public Overloads Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As Msg_Start_Initialisation = DirectCast(POrigin, Msg_Start_Initialisation)
      End If
      Return varResult
    End Function

    ''' <summary>
    ''' Writes "()" when ShowContainment is True; otherwise no text is written.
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
