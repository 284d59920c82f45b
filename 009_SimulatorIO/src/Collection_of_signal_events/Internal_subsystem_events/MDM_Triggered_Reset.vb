' Declares a data-free command event with Id 81, built with or without a sender passed to
' SMSupport.SMEventMessage. Copy and ToText exist for the interfaces but have no field to transfer
' or write out.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class MDM_Triggered_Reset
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public Const Id As Integer = 81

	Public Overrides Function GetStudioId() As String
		Return "b51552ea-b226-40f2-849a-33886fcd4d94"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.MDM_Triggered_Reset"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Command
	End Function

	Public Sub New()
		MyBase.New(MDM_Triggered_Reset.Id, Nothing)
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(MDM_Triggered_Reset.Id, Sndr)
	End Sub

	''' <summary>
	''' Returns False on all paths. CType still throws InvalidCastException for a non-Nothing origin
	''' of another type.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As MDM_Triggered_Reset = CType(POrigin, MDM_Triggered_Reset)
		End If
        Return Result
    End Function

	''' <summary>
	''' The description is just "()" when ShowContainment is True and empty otherwise.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
