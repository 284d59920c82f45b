' Declares a field-free command event, Id 83, created through either constructor with a sender or
' with Nothing. Copy and ToText satisfy the SySimFWK interfaces without any data to copy or show.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class Msg_PDI_Available
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public Const Id As Integer = 83

	Public Overrides Function GetStudioId() As String
		Return "f7d3ddcd-b556-4619-ab43-ccf8f025f697"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Msg_PDI_Available"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Command
	End Function

	Public Sub New()
		MyBase.New(Msg_PDI_Available.Id, Nothing)
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Msg_PDI_Available.Id, Sndr)
	End Sub

	''' <summary>
	''' Yields False for every origin. A non-Nothing origin of another type throws
	''' InvalidCastException at CType.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As Msg_PDI_Available = CType(POrigin, Msg_PDI_Available)
		End If
        Return Result
    End Function

	''' <summary>
	''' Only brackets are written, and only when ShowContainment is True.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
