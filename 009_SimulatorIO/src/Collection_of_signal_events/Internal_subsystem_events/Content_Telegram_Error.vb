' Declares a data-free event, Id 74, whose GetMessageKind reports Response rather than Command.
' Its message name uses spaces where the class name has underscores. Copy and ToText exist for the
' SySimFWK interfaces but have no fields to handle.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class Content_Telegram_Error
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public Const Id As Integer = 74

	Public Overrides Function GetStudioId() As String
		Return "c90aa269-155e-4246-8fea-40ddb54ef496"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Content Telegram Error"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Response
	End Function

	Public Sub New()
		MyBase.New(Content_Telegram_Error.Id, Nothing)
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Content_Telegram_Error.Id, Sndr)
	End Sub

	''' <summary>
	''' Returns False for every input; a non-Nothing POrigin that is not this type makes CType
	''' throw.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As Content_Telegram_Error = CType(POrigin, Content_Telegram_Error)
		End If
        Return Result
    End Function

	''' <summary>
	''' Adds the brackets "()" to Txt only when ShowContainment is True.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
