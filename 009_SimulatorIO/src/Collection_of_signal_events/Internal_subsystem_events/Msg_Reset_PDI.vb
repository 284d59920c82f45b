' Declares a command event with Id 86 that carries one Simulation_Package.ResetReason. It can be
' built with a reason or from a sender. Copy takes the reason over from another instance and
' signals a change. ToText appends the reason to a running description, with a comma or brackets
' as needed.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class Msg_Reset_PDI
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public ReportedResetReason As Simulation_Package.ResetReason
	Public Const Id As Integer = 86

	Public Overrides Function GetStudioId() As String
		Return "6a95b9a6-50df-459c-b8d2-ae8ff489713e"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Msg_Reset_PDI"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Command
	End Function

	''' <summary>
	''' The sender reaching the base is Nothing, and the reason is stored exactly as passed.
	''' </summary>
	Public Sub New(ByVal ReportedResetReason As Simulation_Package.ResetReason)
		MyBase.New(Msg_Reset_PDI.Id, Nothing)
		Me.ReportedResetReason = ReportedResetReason
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Msg_Reset_PDI.Id, Sndr)
	End Sub

	''' <summary>
	''' Returns True only when the reasons differ and the field was overwritten, and False for a
	''' Nothing origin or an equal reason. An origin of another type makes CType throw
	''' InvalidCastException.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As Msg_Reset_PDI = CType(POrigin, Msg_Reset_PDI)
			If(Not Me.ReportedResetReason = Origin.ReportedResetReason)Then
				Me.ReportedResetReason = Origin.ReportedResetReason
				Result = True
			End If
		End If
        Return Result
    End Function

	''' <summary>
	''' Example: Txt "X" with ShowContainment False becomes "X," and then the reason. With
	''' ShowContainment True it becomes "X(", the reason and ")", with no comma after the bracket.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(Not Txt = "")Then
			If Not Txt.EndsWith("(") Then
				Txt = Txt & ","
			End If
		End If
		SySimFWK.ODataUtils.ToText(Me.ReportedResetReason, Txt, False)
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
