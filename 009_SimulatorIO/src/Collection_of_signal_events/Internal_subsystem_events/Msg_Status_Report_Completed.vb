' Declares a command event with Id 88 and no fields. It can be created with a sender or with
' Nothing passed to SMSupport.SMEventMessage. Copy and ToText keep the interface contracts with
' nothing to move or print.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class Msg_Status_Report_Completed
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public Const Id As Integer = 88

	Public Overrides Function GetStudioId() As String
		Return "842557fc-85b8-4062-8267-f3631add9188"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Msg_Status_Report_Completed"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Command
	End Function

	Public Sub New()
		MyBase.New(Msg_Status_Report_Completed.Id, Nothing)
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Msg_Status_Report_Completed.Id, Sndr)
	End Sub

	''' <summary>
	''' Returns False on every path. CType throws InvalidCastException when a non-Nothing origin is
	''' of another type.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As Msg_Status_Report_Completed = CType(POrigin, Msg_Status_Report_Completed)
		End If
        Return Result
    End Function

	''' <summary>
	''' Appends "()" only when ShowContainment is True; no other text is produced.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
