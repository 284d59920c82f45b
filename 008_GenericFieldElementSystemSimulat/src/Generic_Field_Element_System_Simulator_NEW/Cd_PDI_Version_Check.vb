' A serializable signal message that carries one PDI_Version string and is tagged by the Id
' constant, a fixed studio string and a qualified name. Copy takes the version from another
' instance of this class and reports whether it changed. ToText appends the version to a
' comma-separated trace string.
Namespace Generic_Field_Element_System_Simulator_NEW

<Serializable>
Friend Class Cd_PDI_Version_Check
Inherits SMSupport.SMEventMessage
  Implements SySimFWK.ICopyable
  Implements SySimFWK.ITextable

  Public PDI_Version As String

  Public Sub New(ByVal PDI_Version As String)
    MyBase.New(Id, Nothing)
    Me.PDI_Version = PDI_Version
  End Sub

  Public Sub New(ByVal Sndr As Object)
    MyBase.New(Id, Sndr)

  End Sub

  'Return GUID identifying this message
  Public Overrides Function GetStudioId() As String
    Return "ffab9839-b01c-4c4b-8d8a-c59ad8f2ca05"
  End Function

  Public Overrides Function GetMessageName() As String
    Return "Generic Field Element System Simulator NEW.Cd_PDI_Version_Check"
  End Function

  Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
    Return SMSupport.SMMessageType.Signal
  End Function

  Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
    Dim Res As Boolean : Res = False
    If Not (POrigin Is Nothing) Then
      Dim VOrigin As Cd_PDI_Version_Check
      ' CType throws if POrigin is a message of another class.
      VOrigin = CType(POrigin, Cd_PDI_Version_Check)
      ' VB string equality treats Nothing and "" as equal, so copying "" onto a Nothing version
      ' leaves Res False.
      If Not (PDI_Version = VOrigin.PDI_Version) Then
        PDI_Version = VOrigin.PDI_Version : Res = True
      End If
    End If
    Return Res
  End Function


  Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
    If ShowContainment Then Txt = (Txt + ("("))

    If Not (Txt = "") AndAlso Not Txt.EndsWith("(") Then Txt = (Txt + (","))
    SySimFWK.ODataUtils.ToText(PDI_Version, Txt, False)

    If ShowContainment Then Txt = (Txt + (")"))
  End Sub

  ''' <summary>
  ''' This Id differs from Internal_subsystem_events.Cd_PDI_Version_Check, which uses 27, so the two
  ''' same-named classes stay apart.
  ''' </summary>
  Public Const Id As Integer = 24

End Class
End Namespace
