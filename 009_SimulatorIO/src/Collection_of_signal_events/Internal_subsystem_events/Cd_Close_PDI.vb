' Defines a command event for the SMSupport state-machine messages that carries one
' Simulation_Package.CloseReason. Both constructors hand the fixed Id 70 to the base class. Copy
' pulls the reason from another instance, and ToText appends it to a running description.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class Cd_Close_PDI
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	''' <summary>
	''' Public and not readonly, so the reason can be changed after construction as well as through
	''' Copy.
	''' </summary>
	Public RequestedCloseReason As Simulation_Package.CloseReason
	Public Const Id As Integer = 70

	Public Overrides Function GetStudioId() As String
		Return "679a6a80-bf6c-4128-8040-66391633d8d1"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Cd_Close_PDI"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Command
	End Function

	''' <summary>
	''' Builds the event with no sender, since the base receives Nothing, and stores the given
	''' reason.
	''' </summary>
	Public Sub New(ByVal RequestedCloseReason As Simulation_Package.CloseReason)
		MyBase.New(Cd_Close_PDI.Id, Nothing)
		Me.RequestedCloseReason = RequestedCloseReason
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Cd_Close_PDI.Id, Sndr)
	End Sub

	''' <summary>
	''' Returns True only when the reason differed and was overwritten. A Nothing origin leaves the
	''' object untouched and returns False. An origin of another type makes CType throw
	''' InvalidCastException.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As Cd_Close_PDI = CType(POrigin, Cd_Close_PDI)
			If(Not Me.RequestedCloseReason = Origin.RequestedCloseReason)Then
				Me.RequestedCloseReason = Origin.RequestedCloseReason
				Result = True
			End If
		End If
        Return Result
    End Function

	''' <summary>
	''' Example: Txt "A" with ShowContainment True becomes "A(", gets no comma because it ends with
	''' "(", then the reason, then ")". With ShowContainment False it becomes "A," before the
	''' reason.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(Not Txt = "")Then
			If Not Txt.EndsWith("(") Then
				Txt = Txt & ","
			End If
		End If
		SySimFWK.ODataUtils.ToText(Me.RequestedCloseReason, Txt, False)
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
