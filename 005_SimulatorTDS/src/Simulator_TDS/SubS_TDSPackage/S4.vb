' Makes the S_SCI_TDS_Receive_TDP control S4 a simulation device named SubS_TDS.S4, with one input
' port carrying SCI_TDS_TDP and three outputs for TDP direction, TDP status and a pulsed status.
' GetSimCore builds the core once, copies it into SimCore properties on the base types and caches
' the ports by name. Bind sends the outputs to d65, d64 and t64, and the core's events drive the
' inherited state machine.
Imports EULYNX_Profile.Data_Types
Imports SMSupport
Imports SMSupport.Time
Imports Simulation_Package
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
''' <summary>
''' Each port is created in the constructor and reached afterwards only through the core's lookup by
''' name.
''' </summary>
Public Class S4_S_SCI_TDS_Receive_TDP_In_SubS_TDS : Inherits OSimDeviceCore
		Public Class OutputPort_d64out_TDP_Direction : Inherits OOutputPort(Of String)
			Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S4)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class

		Public Class OutputPort_d64out_TDP_Status : Inherits OOutputPort(Of String)
			Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S4)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class

		Public Class InputPort_P52in : Inherits OInputPort(Of SCI_TDS_TDP)
			Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S4)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class

		Public Class OutputPort_t64out_TDP_Status : Inherits OOutputPort(Of PulsedOut)
			Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S4)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class

	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim Dest As OSimDeviceCore = Nothing
		' Drops existing connections first so each Bind starts from none.
		UnBind()

		' Direction goes to d65 and status to d64; every core registered under a name is bound,
		' and a missing name leaves that output unbound.
		For Each Dest In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d65")
			BindPort(Dest, "d64out_TDP_Direction", "inp", ErrList)
		Next
		For Each Dest In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d64")
			BindPort(Dest, "d64out_TDP_Status", "inp", ErrList)
		Next
		For Each Dest In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.t64")
			BindPort(Dest, "t64out_TDP_Status", "inp", ErrList)
		Next
	End Sub
		Public Sub New(N As String, D As S_SCI_TDS_Receive_TDP)
			MyBase.New(D, N)
			SetStudioId("9dd58e7d-4abf-4d7e-bf58-2c9543b0d1c5")
			Call New OutputPort_d64out_TDP_Direction("d64out_TDP_Direction", Me, D).SetStudioId("185e7c65-dbb4-4959-b52d-0e8691e6df72")
			Call New OutputPort_d64out_TDP_Status("d64out_TDP_Status", Me, D).SetStudioId("1ffee145-308e-475b-bd69-788cd0782b75")
			Call New InputPort_P52in("P52in", Me, D).SetStudioId("900a21cb-5849-4b89-ac1b-879e95c3a95d")
			Call New OutputPort_t64out_TDP_Status("t64out_TDP_Status", Me, D).SetStudioId("c17718e9-e538-49c6-b175-727ae5f40f89")
		End Sub
End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class S4 : Inherits S_SCI_TDS_Receive_TDP : Implements OISimDevice
	Protected WithEvents SimCore As OSimDeviceCore
	<System.ComponentModel.Description("Control Tooltip"), System.ComponentModel.Category("SySim")> Public Property SySimTooltip As String = "S4:S_SCI_TDS_Receive_TDP"
	Private LastScanTime As System.TimeSpan

	Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
		If Me.SimCore Is Nothing Then
			SimCore = New S4_S_SCI_TDS_Receive_TDP_In_SubS_TDS("SubS_TDS.S4", Me)

			' Walks from the base type upward and sets each SimCore property found, matching the
			' name in any case, so the base classes share this core.
			Dim T As Type = Me.GetType.BaseType

			Do While Not (T Is Nothing)
				Dim PInfo As Reflection.PropertyInfo = T.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
				If Not (PInfo Is Nothing) Then PInfo.SetValue(Me, SimCore, Nothing)
				T = T.BaseType
			Loop
			
			d64out_TDP_Direction = SimCore.GetOutPorts("d64out_TDP_Direction")
			d64out_TDP_Status = SimCore.GetOutPorts("d64out_TDP_Status")
			P52in = SimCore.GetInPorts("P52in")
			' Adds the given id as an allowed input signal of P52in while the core is being set
			' up.
			P52in.AddAllowedInputSignal("b6d93f3b-74a3-4efd-aee0-f4e78300123d")
			t64out_TDP_Status = SimCore.GetOutPorts("t64out_TDP_Status")
		End If

		Return SimCore
	End Function

	''' <summary>
	''' Each advance queues a step to time Tm with a fresh default Duration; start and end events
	''' call SMGInitialize and SMGTerminate.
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
