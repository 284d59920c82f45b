' A serializable signal message carrying a RequestedCloseReason value of the CloseReason enum from
' Generic_Field_Element_System_Simulator_NEW. Copy takes the reason from another instance of this
' class and returns True only if it differed. ToText appends the reason after a comma separator
' and wraps it in parentheses on request.
Namespace Generic_Functions.Internal_subsystem_events
<Serializable>
Friend Class Cd_Close_PDI
Inherits SMSupport.SMEventMessage
  Implements SySimFWK.ICopyable
  Implements SySimFWK.ITextable

  Public RequestedCloseReason As Generic_Field_Element_System_Simulator_NEW.CloseReason

  Public Sub New(ByVal RequestedCloseReason As Generic_Field_Element_System_Simulator_NEW.CloseReason)
    MyBase.New(Id, Nothing)
    Me.RequestedCloseReason = RequestedCloseReason
  End Sub

  ''' <summary>
  ''' RequestedCloseReason keeps the enum's zero default until it is assigned or copied.
  ''' </summary>
  Public Sub New(ByVal Sndr As Object)
    MyBase.New(Id, Sndr)

  End Sub

  'Return GUID identifying this message
  Public Overrides Function GetStudioId() As String
    Return "679a6a80-bf6c-4128-8040-66391633d8d1"
  End Function

  Public Overrides Function GetMessageName() As String
    Return "Internal subsystem events.Cd_Close_PDI"
  End Function

  Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
    Return SMSupport.SMMessageType.Signal
  End Function

  Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
    Dim Res As Boolean : Res = False
    If Not (POrigin Is Nothing) Then
      Dim VOrigin As Cd_Close_PDI
      VOrigin = CType(POrigin, Cd_Close_PDI)
      If Not (RequestedCloseReason = VOrigin.RequestedCloseReason) Then
        RequestedCloseReason = VOrigin.RequestedCloseReason : Res = True
      End If
    End If
    Return Res
  End Function


  Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
    If ShowContainment Then Txt = (Txt + ("("))

    ' With ShowContainment True and Txt "", Txt becomes "(" and gets no comma; with Txt "A" and
    ' ShowContainment False, Txt becomes "A," before the reason is appended.
    If Not (Txt = "") AndAlso Not Txt.EndsWith("(") Then Txt = (Txt + (","))
    SySimFWK.ODataUtils.ToText(RequestedCloseReason, Txt, False)

    If ShowContainment Then Txt = (Txt + (")"))
  End Sub

  Public Const Id As Integer = 25

End Class
End Namespace
