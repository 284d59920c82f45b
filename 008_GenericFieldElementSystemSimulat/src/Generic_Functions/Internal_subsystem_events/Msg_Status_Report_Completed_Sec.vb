' A serializable signal message with no payload, shaped like Msg_Status_Report_Completed but with
' Id 45 and its own studio string and name. Copy and ToText carry no data.
Namespace Generic_Functions.Internal_subsystem_events
<Serializable>
Friend Class Msg_Status_Report_Completed_Sec
Inherits SMSupport.SMEventMessage
  Implements SySimFWK.ICopyable
  Implements SySimFWK.ITextable

  Public Sub New()
    MyBase.New(Id, Nothing)

  End Sub

  ''' <summary>
  ''' Hands the sender and Id to the base constructor.
  ''' </summary>
  Public Sub New(ByVal Sndr As Object)
    MyBase.New(Id, Sndr)

  End Sub

  'Return GUID identifying this message
  Public Overrides Function GetStudioId() As String
    Return "8c9954e5-b247-49e8-af2b-0555030319e6"
  End Function

  Public Overrides Function GetMessageName() As String
    Return "Internal subsystem events.Msg_Status_Report_Completed_Sec"
  End Function

  Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
    Return SMSupport.SMMessageType.Signal
  End Function

  ''' <summary>
  ''' There are no fields to copy, so Res stays False whatever the origin of this class.
  ''' </summary>
  Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
    Dim Res As Boolean : Res = False
    If Not (POrigin Is Nothing) Then
      Dim VOrigin As Msg_Status_Report_Completed_Sec
      VOrigin = CType(POrigin, Msg_Status_Report_Completed_Sec)
    End If
    Return Res
  End Function


  ''' <summary>
  ''' Txt gains "()" when ShowContainment is True and is otherwise unchanged.
  ''' </summary>
  Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
    If ShowContainment Then Txt = (Txt + ("("))

    If ShowContainment Then Txt = (Txt + (")"))
  End Sub

  Public Const Id As Integer = 45

End Class
End Namespace
