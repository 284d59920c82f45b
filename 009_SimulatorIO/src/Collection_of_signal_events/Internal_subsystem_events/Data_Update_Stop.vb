' Declares a field-free command event tagged with Id 76, which either constructor forwards to
' SMSupport.SMEventMessage along with the sender or Nothing. Copy and ToText keep the interface
' contracts without carrying data.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class Data_Update_Stop
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public Const Id As Integer = 76

	Public Overrides Function GetStudioId() As String
		Return "76761c6f-e7a3-49a0-9f26-bd3163f578f7"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Data_Update_Stop"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Command
	End Function

	Public Sub New()
		MyBase.New(Data_Update_Stop.Id, Nothing)
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Data_Update_Stop.Id, Sndr)
	End Sub

	''' <summary>
	''' Always False. A Nothing origin skips the cast, while an origin of another type makes it
	''' throw.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As Data_Update_Stop = CType(POrigin, Data_Update_Stop)
		End If
        Return Result
    End Function

	''' <summary>
	''' Produces only "()" with ShowContainment set; with it cleared, Txt is returned unchanged.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
