' Declares a command event with Id 93, the highest in this group, carrying no fields. Either
' constructor forwards that Id with a sender or with Nothing. Copy and ToText fulfil the SySimFWK
' interfaces without any data to handle.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class PDI_Connection_Established
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public Const Id As Integer = 93

	Public Overrides Function GetStudioId() As String
		Return "04df990a-6eba-4e23-a57b-5eab14676c39"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.PDI_Connection_Established"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Command
	End Function

	Public Sub New()
		MyBase.New(PDI_Connection_Established.Id, Nothing)
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(PDI_Connection_Established.Id, Sndr)
	End Sub

	''' <summary>
	''' Returns False for every origin, since nothing can differ. An origin of another type makes
	''' CType throw InvalidCastException.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As PDI_Connection_Established = CType(POrigin, PDI_Connection_Established)
		End If
        Return Result
    End Function

	''' <summary>
	''' ShowContainment True adds "()"; False leaves Txt exactly as passed in.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
