' Declares a command event, Id 85, that carries three strings: Result, ChecksumData and
' PDIVersion. It is built either with all three values or from a sender, leaving them Nothing.
' Copy takes each string over from another instance and reports whether any changed. ToText writes
' the three values in field order, separated by commas.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class Msg_PDI_Version_Check
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public Result As String
	Public ChecksumData As String
	Public PDIVersion As String
	Public Const Id As Integer = 85

	Public Overrides Function GetStudioId() As String
		Return "10c840e9-6d03-4c2f-96fb-53a45c06aeec"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Msg_PDI_Version_Check"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Command
	End Function

	''' <summary>
	''' The parameters share the field names, so Me. is needed to assign the fields rather than the
	''' parameters. The base gets Nothing as sender.
	''' </summary>
	Public Sub New(ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)
		MyBase.New(Msg_PDI_Version_Check.Id, Nothing)
		Me.Result = Result
		Me.ChecksumData = ChecksumData
		Me.PDIVersion = PDIVersion
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Msg_PDI_Version_Check.Id, Sndr)
	End Sub

	''' <summary>
	''' The local Result shadows the Result field, so the field is only reached as Me.Result. Each
	''' field is checked on its own, and the return is True if at least one differed. VB string
	''' equality treats Nothing and "" as equal, so that switch is not copied. A wrong origin type
	''' throws.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As Msg_PDI_Version_Check = CType(POrigin, Msg_PDI_Version_Check)
			If(Not Me.Result = Origin.Result)Then
				Me.Result = Origin.Result
				Result = True
			End If
			If(Not Me.ChecksumData = Origin.ChecksumData)Then
				Me.ChecksumData = Origin.ChecksumData
				Result = True
			End If
			If(Not Me.PDIVersion = Origin.PDIVersion)Then
				Me.PDIVersion = Origin.PDIVersion
				Result = True
			End If
		End If
        Return Result
    End Function

	''' <summary>
	''' Each value is preceded by a comma unless Txt is empty or ends with "(". Example: Txt "" with
	''' ShowContainment False gives no comma before Result, then a comma before ChecksumData and
	''' before PDIVersion, provided the text is no longer empty by then.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(Not Txt = "")Then
			If Not Txt.EndsWith("(") Then
				Txt = Txt & ","
			End If
		End If
		SySimFWK.ODataUtils.ToText(Me.Result, Txt, False)
		If(Not Txt = "")Then
			If Not Txt.EndsWith("(") Then
				Txt = Txt & ","
			End If
		End If
		SySimFWK.ODataUtils.ToText(Me.ChecksumData, Txt, False)
		If(Not Txt = "")Then
			If Not Txt.EndsWith("(") Then
				Txt = Txt & ","
			End If
		End If
		SySimFWK.ODataUtils.ToText(Me.PDIVersion, Txt, False)
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
