' Declares a command event, Id 78, with no fields. Either constructor sets the Id in the base,
' with a sender or with Nothing. Copy and ToText are present only to satisfy the SySimFWK
' interfaces.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class EST_Ready_For_Maintenance
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public Const Id As Integer = 78

	Public Overrides Function GetStudioId() As String
		Return "a5077d3a-c33b-4edc-9a47-6dba0a628c1d"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.EST_Ready_For_Maintenance"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Command
	End Function

	Public Sub New()
		MyBase.New(EST_Ready_For_Maintenance.Id, Nothing)
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(EST_Ready_For_Maintenance.Id, Sndr)
	End Sub

	''' <summary>
	''' Never reports a change, because the class has no state of its own. Passing an origin of
	''' another type still throws from CType.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As EST_Ready_For_Maintenance = CType(POrigin, EST_Ready_For_Maintenance)
		End If
        Return Result
    End Function

	''' <summary>
	''' With ShowContainment True the text gains "()", and with False it is unchanged.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
