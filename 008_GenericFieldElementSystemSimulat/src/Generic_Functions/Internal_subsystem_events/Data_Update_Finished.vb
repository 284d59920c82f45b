' A serializable signal message with no payload, identified by Id 30, a fixed studio string and a
' qualified name. Copy leaves it unchanged and ToText prints only optional parentheses.
Namespace Generic_Functions.Internal_subsystem_events
<Serializable>
Friend Class Data_Update_Finished
Inherits SMSupport.SMEventMessage
  Implements SySimFWK.ICopyable
  Implements SySimFWK.ITextable

  Public Sub New()
    MyBase.New(Id, Nothing)

  End Sub

  ''' <summary>
  ''' The sender goes to the base constructor together with Id.
  ''' </summary>
  Public Sub New(ByVal Sndr As Object)
    MyBase.New(Id, Sndr)

  End Sub

  'Return GUID identifying this message
  Public Overrides Function GetStudioId() As String
    Return "dd962973-cc90-400f-9edc-7ceefed78120"
  End Function

  Public Overrides Function GetMessageName() As String
    Return "Internal subsystem events.Data_Update_Finished"
  End Function

  Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
    Return SMSupport.SMMessageType.Signal
  End Function

  ''' <summary>
  ''' There is no field to compare, so the result is False whatever the origin.
  ''' </summary>
  Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
    Dim Res As Boolean : Res = False
    If Not (POrigin Is Nothing) Then
      Dim VOrigin As Data_Update_Finished
      VOrigin = CType(POrigin, Data_Update_Finished)
    End If
    Return Res
  End Function


  ''' <summary>
  ''' Txt passes through unchanged unless ShowContainment adds "()".
  ''' </summary>
  Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
    If ShowContainment Then Txt = (Txt + ("("))

    If ShowContainment Then Txt = (Txt + (")"))
  End Sub

  Public Const Id As Integer = 30

End Class
End Namespace
