' A serializable signal message with no payload, identified by Id 42, a fixed studio string and a
' qualified name. Copy and ToText carry no data.
Namespace Generic_Functions.Internal_subsystem_events
<Serializable>
Friend Class Msg_Start_Initialisation
Inherits SMSupport.SMEventMessage
  Implements SySimFWK.ICopyable
  Implements SySimFWK.ITextable

  Public Sub New()
    MyBase.New(Id, Nothing)

  End Sub

  ''' <summary>
  ''' Passes the sender to the base constructor together with Id.
  ''' </summary>
  Public Sub New(ByVal Sndr As Object)
    MyBase.New(Id, Sndr)

  End Sub

  'Return GUID identifying this message
  Public Overrides Function GetStudioId() As String
    Return "9880750c-21e7-4174-839e-84a065047e8f"
  End Function

  Public Overrides Function GetMessageName() As String
    Return "Internal subsystem events.Msg_Start_Initialisation"
  End Function

  Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
    Return SMSupport.SMMessageType.Signal
  End Function

  ''' <summary>
  ''' No field exists, so the result is False for any origin of this class; other types make CType
  ''' throw.
  ''' </summary>
  Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
    Dim Res As Boolean : Res = False
    If Not (POrigin Is Nothing) Then
      Dim VOrigin As Msg_Start_Initialisation
      VOrigin = CType(POrigin, Msg_Start_Initialisation)
    End If
    Return Res
  End Function


  ''' <summary>
  ''' Outputs "()" only under ShowContainment and otherwise leaves Txt alone.
  ''' </summary>
  Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
    If ShowContainment Then Txt = (Txt + ("("))

    If ShowContainment Then Txt = (Txt + (")"))
  End Sub

  Public Const Id As Integer = 42

End Class
End Namespace
