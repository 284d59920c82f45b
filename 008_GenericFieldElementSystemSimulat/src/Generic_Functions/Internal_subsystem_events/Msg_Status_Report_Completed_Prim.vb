' A serializable signal message with no payload, shaped like Msg_Status_Report_Completed but with
' Id 44 and its own studio string and name. Copy and ToText carry no data.
Namespace Generic_Functions.Internal_subsystem_events
<Serializable>
Friend Class Msg_Status_Report_Completed_Prim
Inherits SMSupport.SMEventMessage
  Implements SySimFWK.ICopyable
  Implements SySimFWK.ITextable

  Public Sub New()
    MyBase.New(Id, Nothing)

  End Sub

  ''' <summary>
  ''' Passes the sender to the base constructor along with Id.
  ''' </summary>
  Public Sub New(ByVal Sndr As Object)
    MyBase.New(Id, Sndr)

  End Sub

  'Return GUID identifying this message
  Public Overrides Function GetStudioId() As String
    Return "f4d3741a-1b7a-4361-acc9-35240f78358f"
  End Function

  Public Overrides Function GetMessageName() As String
    Return "Internal subsystem events.Msg_Status_Report_Completed_Prim"
  End Function

  Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
    Return SMSupport.SMMessageType.Signal
  End Function

  ''' <summary>
  ''' Returns False always; a non-Nothing origin of another class makes CType throw.
  ''' </summary>
  Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
    Dim Res As Boolean : Res = False
    If Not (POrigin Is Nothing) Then
      Dim VOrigin As Msg_Status_Report_Completed_Prim
      VOrigin = CType(POrigin, Msg_Status_Report_Completed_Prim)
    End If
    Return Res
  End Function


  ''' <summary>
  ''' Only the optional "()" pair is written.
  ''' </summary>
  Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
    If ShowContainment Then Txt = (Txt + ("("))

    If ShowContainment Then Txt = (Txt + (")"))
  End Sub

  Public Const Id As Integer = 44

End Class
End Namespace
