' Declares a field-free command event with Id 90, separate from the Id 88 and Id 89 status-report
' events. Its constructors take a sender or none. Copy and ToText satisfy the SySimFWK interfaces
' without data.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class Msg_Status_Report_Completed_Sec
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public Const Id As Integer = 90

	Public Overrides Function GetStudioId() As String
		Return "8c9954e5-b247-49e8-af2b-0555030319e6"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Msg_Status_Report_Completed_Sec"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Command
	End Function

	Public Sub New()
		MyBase.New(Msg_Status_Report_Completed_Sec.Id, Nothing)
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Msg_Status_Report_Completed_Sec.Id, Sndr)
	End Sub

	''' <summary>
	''' The result is False for any origin. CType throws InvalidCastException for a non-Nothing
	''' origin of the wrong type.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As Msg_Status_Report_Completed_Sec = CType(POrigin, Msg_Status_Report_Completed_Sec)
		End If
        Return Result
    End Function

	''' <summary>
	''' Writes "()" when ShowContainment is True and nothing otherwise.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
