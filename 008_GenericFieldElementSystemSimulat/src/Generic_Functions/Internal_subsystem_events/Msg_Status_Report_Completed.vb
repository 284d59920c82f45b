' A serializable signal message with no payload, identified by Id 43, a fixed studio string and a
' qualified name. Copy never reports a change and ToText adds at most parentheses.
Namespace Generic_Functions.Internal_subsystem_events
<Serializable>
Friend Class Msg_Status_Report_Completed
Inherits SMSupport.SMEventMessage
  Implements SySimFWK.ICopyable
  Implements SySimFWK.ITextable

  Public Sub New()
    MyBase.New(Id, Nothing)

  End Sub

  ''' <summary>
  ''' The sender reaches the base constructor with Id.
  ''' </summary>
  Public Sub New(ByVal Sndr As Object)
    MyBase.New(Id, Sndr)

  End Sub

  'Return GUID identifying this message
  Public Overrides Function GetStudioId() As String
    Return "842557fc-85b8-4062-8267-f3631add9188"
  End Function

  Public Overrides Function GetMessageName() As String
    Return "Internal subsystem events.Msg_Status_Report_Completed"
  End Function

  Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
    Return SMSupport.SMMessageType.Signal
  End Function

  ''' <summary>
  ''' Res is never set, so the method returns False for every origin of this class.
  ''' </summary>
  Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
    Dim Res As Boolean : Res = False
    If Not (POrigin Is Nothing) Then
      Dim VOrigin As Msg_Status_Report_Completed
      VOrigin = CType(POrigin, Msg_Status_Report_Completed)
    End If
    Return Res
  End Function


  ''' <summary>
  ''' For example, Txt "A" with ShowContainment False stays "A".
  ''' </summary>
  Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
    If ShowContainment Then Txt = (Txt + ("("))

    If ShowContainment Then Txt = (Txt + (")"))
  End Sub

  Public Const Id As Integer = 43

End Class
End Namespace
