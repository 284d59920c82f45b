' Declares a field-free event with Id 79 whose kind is Response and whose reported name uses
' spaces where the class name has underscores. Copy and ToText satisfy the interfaces with no data
' to move or print.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class Formal_Telegram_Error_Detected
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public Const Id As Integer = 79

	Public Overrides Function GetStudioId() As String
		Return "2f6d2e4d-f880-4e85-8f4b-f88a941895cd"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Formal Telegram Error Detected"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Response
	End Function

	Public Sub New()
		MyBase.New(Formal_Telegram_Error_Detected.Id, Nothing)
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Formal_Telegram_Error_Detected.Id, Sndr)
	End Sub

	''' <summary>
	''' Always returns False. A non-Nothing origin of another type causes CType to throw
	''' InvalidCastException.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As Formal_Telegram_Error_Detected = CType(POrigin, Formal_Telegram_Error_Detected)
		End If
        Return Result
    End Function

	''' <summary>
	''' Writes nothing but "()", and only when ShowContainment is True.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
