' A serializable signal message carrying a ReportedResetReason value of the ResetReason enum from
' Generic_Field_Element_System_Simulator_NEW. Copy takes the reason from another instance and
' reports whether it changed. ToText appends it to the comma-separated trace.
Namespace Generic_Functions.Internal_subsystem_events
<Serializable>
Friend Class Msg_Reset_PDI
Inherits SMSupport.SMEventMessage
  Implements SySimFWK.ICopyable
  Implements SySimFWK.ITextable

  Public ReportedResetReason As Generic_Field_Element_System_Simulator_NEW.ResetReason
  Public Sub New(ByVal ReportedResetReason As Generic_Field_Element_System_Simulator_NEW.ResetReason)
    MyBase.New(Id, Nothing)
    Me.ReportedResetReason = ReportedResetReason
  End Sub

  ''' <summary>
  ''' ReportedResetReason stays at the enum's zero default here.
  ''' </summary>
  Public Sub New(ByVal Sndr As Object)
    MyBase.New(Id, Sndr)

  End Sub

  'Return GUID identifying this message
  Public Overrides Function GetStudioId() As String
    Return "6a95b9a6-50df-459c-b8d2-ae8ff489713e"
  End Function

  Public Overrides Function GetMessageName() As String
    Return "Internal subsystem events.Msg_Reset_PDI"
  End Function

  Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
    Return SMSupport.SMMessageType.Signal
  End Function

  Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
    Dim Res As Boolean : Res = False
    If Not (POrigin Is Nothing) Then
      Dim VOrigin As Msg_Reset_PDI
      VOrigin = CType(POrigin, Msg_Reset_PDI)
      ' Reasons are compared by value, so copying from a message with an equal reason leaves Res
      ' False.
      If Not (ReportedResetReason = VOrigin.ReportedResetReason) Then
        ReportedResetReason = VOrigin.ReportedResetReason : Res = True
      End If
    End If
    Return Res
  End Function


  Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
    If ShowContainment Then Txt = (Txt + ("("))

    ' A comma goes in only after earlier text that does not end in "(", so a wrapped single value
    ' reads "(reason)".
    If Not (Txt = "") AndAlso Not Txt.EndsWith("(") Then Txt = (Txt + (","))
    SySimFWK.ODataUtils.ToText(ReportedResetReason, Txt, False)

    If ShowContainment Then Txt = (Txt + (")"))
  End Sub

  Public Const Id As Integer = 41

End Class
End Namespace
