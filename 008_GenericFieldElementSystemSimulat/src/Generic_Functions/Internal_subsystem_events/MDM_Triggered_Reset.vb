' A serializable signal message with no payload, identified by Id 36, a fixed studio string and a
' qualified name. Copy and ToText carry no data.
Namespace Generic_Functions.Internal_subsystem_events
<Serializable>
Friend Class MDM_Triggered_Reset
Inherits SMSupport.SMEventMessage
  Implements SySimFWK.ICopyable
  Implements SySimFWK.ITextable

  Public Sub New()
    MyBase.New(Id, Nothing)

  End Sub

  Public Sub New(ByVal Sndr As Object)
    MyBase.New(Id, Sndr)

  End Sub

  'Return GUID identifying this message
  Public Overrides Function GetStudioId() As String
    Return "b51552ea-b226-40f2-849a-33886fcd4d94"
  End Function

  Public Overrides Function GetMessageName() As String
    Return "Internal subsystem events.MDM_Triggered_Reset"
  End Function

  Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
    ' Reports Signal despite Triggered appearing in the class name.
    Return SMSupport.SMMessageType.Signal
  End Function

  ''' <summary>
  ''' Nothing is copied, so the method always returns False.
  ''' </summary>
  Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
    Dim Res As Boolean : Res = False
    If Not (POrigin Is Nothing) Then
      Dim VOrigin As MDM_Triggered_Reset
      VOrigin = CType(POrigin, MDM_Triggered_Reset)
    End If
    Return Res
  End Function


  ''' <summary>
  ''' Adds "()" only when ShowContainment is True.
  ''' </summary>
  Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
    If ShowContainment Then Txt = (Txt + ("("))

    If ShowContainment Then Txt = (Txt + (")"))
  End Sub

  Public Const Id As Integer = 36

End Class
End Namespace
