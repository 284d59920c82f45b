' A serializable signal message carrying one PDI_Version string under Id 27 and its own studio
' string and name. It has the same shape as the Generic_Field_Element_System_Simulator_NEW class
' of the same name but is a separate type.
Namespace Generic_Functions.Internal_subsystem_events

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
    Return "9d0b6912-ce1a-4efb-9390-f84b4fd1ce83"
  End Function

  Public Overrides Function GetMessageName() As String
    Return "Internal subsystem events.Cd_PDI_Version_Check"
  End Function

  Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
    Return SMSupport.SMMessageType.Signal
  End Function

  Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
    Dim Res As Boolean : Res = False
    ' A Nothing origin skips the copy and returns False.
    If Not (POrigin Is Nothing) Then
      Dim VOrigin As Cd_PDI_Version_Check
      VOrigin = CType(POrigin, Cd_PDI_Version_Check)
      ' Assignment happens only on a real difference, so Res tells the caller whether this message
      ' changed.
      If Not (PDI_Version = VOrigin.PDI_Version) Then
        PDI_Version = VOrigin.PDI_Version : Res = True
      End If
    End If
    Return Res
  End Function


  Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
    If ShowContainment Then Txt = (Txt + ("("))

    If Not (Txt = "") AndAlso Not Txt.EndsWith("(") Then Txt = (Txt + (","))
    ' The separator test above checks Txt as it stands, so caller text that does not end in "("
    ' gets a comma before the version.
    SySimFWK.ODataUtils.ToText(PDI_Version, Txt, False)

    If ShowContainment Then Txt = (Txt + (")"))
  End Sub

  Public Const Id As Integer = 27

End Class
End Namespace
