' Declares a command event, Id 72, that carries a PDI_Version string. It can be built from a
' version or from a sender, in which case the version starts as Nothing. Copy takes the version
' from another instance and reports a change. ToText appends the version, separated by a comma
' from earlier text.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class Cd_PDI_Version_Check
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public PDI_Version As String
	Public Const Id As Integer = 72

	Public Overrides Function GetStudioId() As String
		Return "9d0b6912-ce1a-4efb-9390-f84b4fd1ce83"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Cd_PDI_Version_Check"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Command
	End Function

	''' <summary>
	''' The base gets Nothing as sender, and the version string is stored as given, including
	''' Nothing.
	''' </summary>
	Public Sub New(ByVal PDI_Version As String)
		MyBase.New(Cd_PDI_Version_Check.Id, Nothing)
		Me.PDI_Version = PDI_Version
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Cd_PDI_Version_Check.Id, Sndr)
	End Sub

	''' <summary>
	''' Uses VB string equality, where Nothing and "" compare equal, so going from one to the other
	''' is not copied and returns False. Any other difference is copied and returns True. A
	''' mismatched origin type makes CType throw.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As Cd_PDI_Version_Check = CType(POrigin, Cd_PDI_Version_Check)
			If(Not Me.PDI_Version = Origin.PDI_Version)Then
				Me.PDI_Version = Origin.PDI_Version
				Result = True
			End If
		End If
        Return Result
    End Function

	''' <summary>
	''' The comma check sees Nothing as empty, because VB's = treats Nothing like "", so EndsWith is
	''' never reached on a Nothing Txt.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(Not Txt = "")Then
			If Not Txt.EndsWith("(") Then
				Txt = Txt & ","
			End If
		End If
		SySimFWK.ODataUtils.ToText(Me.PDI_Version, Txt, False)
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
