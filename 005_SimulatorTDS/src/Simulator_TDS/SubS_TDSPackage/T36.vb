' Turns the PulseIndicator T36 into a simulation device named SubS_TDS.T36 that has only an input
' port inp carrying PulsedIn. Its Bind only clears connections; links into inp come from a sending
' core's Bind, as S3 and S4 do for their targets. GetSimCore builds the core once and caches inp,
' and the core's start, advance and end events drive the inherited state machine.
Imports SMSupport
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class T36_PulseIndicator_In_SubS_TDS : Inherits OSimDeviceCore
	Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
		MyBase.New(D, N)
		SetStudioId("3bfeb7fb-ac60-43fa-a971-585939401f0f")
		Call New InputPort_inp("inp", Me, D).SetStudioId("4ffc82bf-18cb-46bc-bcf2-7eec24c6593f")
	End Sub

	Public Class InputPort_inp : Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As T36)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Overrides Sub Bind(ErrList As OErrorList)
		UnBind()

	End Sub
End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class T36 : Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator : Implements OISimDevice
	Protected WithEvents SimCore As OSimDeviceCore
	<System.ComponentModel.Description("Control Tooltip"), System.ComponentModel.Category("SySim")> Public Property SySimTooltip As String = "T36:PulseIndicator"
	Private LastScanTime As System.TimeSpan

	Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
		If Me.SimCore Is Nothing Then
			SimCore = New T36_PulseIndicator_In_SubS_TDS("SubS_TDS.T36", Me)

			' Walks from the base type upward, setting each SimCore property found in any letter
			' case, so the indicator base class shares this core.
			Dim T As Type = Me.GetType.BaseType

			Do While Not (T Is Nothing)
				Dim PInfo As Reflection.PropertyInfo = T.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
				If Not (PInfo Is Nothing) Then PInfo.SetValue(Me, SimCore, Nothing)
				T = T.BaseType
			Loop
			
			inp = SimCore.GetInPorts("inp")
		End If

		Return SimCore
	End Function

	''' <summary>
	''' Advance events queue a step to Tm with a default Duration; they arrive only after GetSimCore
	''' has set the WithEvents field.
	''' </summary>
	Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
		Dim D As New Duration()
		SMQueueStep(Tm, D)
	End Sub

	Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
		SMGInitialize()
	End Sub


	Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
		SMGTerminate()
	End Sub

End Class
End Namespace
