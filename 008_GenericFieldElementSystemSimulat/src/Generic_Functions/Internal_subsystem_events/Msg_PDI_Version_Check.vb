' A serializable signal message carrying three strings, Result, ChecksumData and PDIVersion, in
' that order in both the constructor and the text form. Copy compares each field with another
' instance separately and takes any that differ, returning True if at least one changed. ToText
' writes all three separated by commas.
Namespace Generic_Functions.Internal_subsystem_events
<Serializable>
Friend Class Msg_PDI_Version_Check
Inherits SMSupport.SMEventMessage
  Implements SySimFWK.ICopyable
  Implements SySimFWK.ITextable

  Public Result As String
  Public ChecksumData As String
  Public PDIVersion As String

  Public Sub New(ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)
    MyBase.New(Id, Nothing)
    Me.Result = Result
    Me.ChecksumData = ChecksumData
    Me.PDIVersion = PDIVersion
  End Sub

  ''' <summary>
  ''' All three strings stay Nothing until they are assigned or copied.
  ''' </summary>
  Public Sub New(ByVal Sndr As Object)
    MyBase.New(Id, Sndr)

  End Sub

  'Return GUID identifying this message
  Public Overrides Function GetStudioId() As String
    Return "10c840e9-6d03-4c2f-96fb-53a45c06aeec"
  End Function

  Public Overrides Function GetMessageName() As String
    Return "Internal subsystem events.Msg_PDI_Version_Check"
  End Function

  Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
    Return SMSupport.SMMessageType.Signal
  End Function

  Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
    Dim Res As Boolean : Res = False
    If Not (POrigin Is Nothing) Then
      Dim VOrigin As Msg_PDI_Version_Check
      VOrigin = CType(POrigin, Msg_PDI_Version_Check)
      ' Each check is independent and Res stays True once set; an origin that differs only in
      ' ChecksumData returns True and leaves Result and PDIVersion as they were.
      If Not (Result = VOrigin.Result) Then
        Result = VOrigin.Result : Res = True
      End If
      If Not (ChecksumData = VOrigin.ChecksumData) Then
        ChecksumData = VOrigin.ChecksumData : Res = True
      End If
      If Not (PDIVersion = VOrigin.PDIVersion) Then
        PDIVersion = VOrigin.PDIVersion : Res = True
      End If
    End If
    Return Res
  End Function


  Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
    If ShowContainment Then Txt = (Txt + ("("))

    ' With Txt "" and ShowContainment True the output is "(", Result, ",", ChecksumData, ",",
    ' PDIVersion and ")", provided each value adds text before the next separator test.
    If Not (Txt = "") AndAlso Not Txt.EndsWith("(") Then Txt = (Txt + (","))
    SySimFWK.ODataUtils.ToText(Result, Txt, False)

    If Not (Txt = "") AndAlso Not Txt.EndsWith("(") Then Txt = (Txt + (","))
    SySimFWK.ODataUtils.ToText(ChecksumData, Txt, False)

    If Not (Txt = "") AndAlso Not Txt.EndsWith("(") Then Txt = (Txt + (","))
    SySimFWK.ODataUtils.ToText(PDIVersion, Txt, False)

    If ShowContainment Then Txt = (Txt + (")"))
  End Sub

  Public Const Id As Integer = 40

End Class

End Namespace
