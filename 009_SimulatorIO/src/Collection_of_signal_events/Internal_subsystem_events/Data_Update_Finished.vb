' Declares a command event with Id 75 and no fields. It is created through either constructor,
' with Nothing or with a sender passed to the base. The ICopyable and ITextable members do no work
' beyond a type cast and optional brackets.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class Data_Update_Finished
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public Const Id As Integer = 75

	Public Overrides Function GetStudioId() As String
		Return "dd962973-cc90-400f-9edc-7ceefed78120"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Data_Update_Finished"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Command
	End Function

	Public Sub New()
		MyBase.New(Data_Update_Finished.Id, Nothing)
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Data_Update_Finished.Id, Sndr)
	End Sub

	''' <summary>
	''' No field exists, so the result is False for any origin. A wrong origin type still throws
	''' from CType.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As Data_Update_Finished = CType(POrigin, Data_Update_Finished)
		End If
        Return Result
    End Function

	''' <summary>
	''' Txt gains "()" when ShowContainment is True and nothing otherwise.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
