' Declares a field-free command event, Id 87, whose constructors forward that Id with a sender or
' with Nothing. Copy and ToText exist for the SySimFWK interfaces but handle no data.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class Msg_Start_Initialisation
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public Const Id As Integer = 87

	Public Overrides Function GetStudioId() As String
		Return "9880750c-21e7-4174-839e-84a065047e8f"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Msg_Start_Initialisation"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Command
	End Function

	Public Sub New()
		MyBase.New(Msg_Start_Initialisation.Id, Nothing)
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Msg_Start_Initialisation.Id, Sndr)
	End Sub

	''' <summary>
	''' Always False, since there is no field to compare. A non-Nothing origin of another type still
	''' makes CType throw.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As Msg_Start_Initialisation = CType(POrigin, Msg_Start_Initialisation)
		End If
        Return Result
    End Function

	''' <summary>
	''' Txt gets "()" when ShowContainment is True and is otherwise unchanged.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
