' Declares a field-free command event with Id 92, built with or without a sender passed to
' SMSupport.SMEventMessage. Copy and ToText implement the SySimFWK interfaces, but there is no
' data for them to transfer or describe.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class PDI_Connection_Closed
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public Const Id As Integer = 92

	Public Overrides Function GetStudioId() As String
		Return "24ced0b6-9cf2-42fb-85e3-fbf7917b3dec"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.PDI_Connection_Closed"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Command
	End Function

	Public Sub New()
		MyBase.New(PDI_Connection_Closed.Id, Nothing)
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(PDI_Connection_Closed.Id, Sndr)
	End Sub

	''' <summary>
	''' False on every path. CType throws InvalidCastException when the non-Nothing origin is
	''' another type.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As PDI_Connection_Closed = CType(POrigin, PDI_Connection_Closed)
		End If
        Return Result
    End Function

	''' <summary>
	''' Only "()" is written, and only when ShowContainment is True.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
