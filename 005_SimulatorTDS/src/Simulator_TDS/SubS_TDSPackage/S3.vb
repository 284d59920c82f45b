' Wraps the S_SCI_TDS_Receive_Track_Circuit control S3 as a simulation device named SubS_TDS.S3.
' The nested core class declares one input port carrying SCI_TDS_Track_Circuits and five output
' ports, and its Bind routes those outputs to display and pulsed-indicator cores. S3 creates that
' core lazily in GetSimCore, pushes it into each SimCore property up the base type chain, and
' caches the ports in the inherited port fields by name. After that, the core's start, advance and
' end events drive the inherited state machine calls.
Imports SMSupport
Imports SMSupport.Time
Imports Simulation_Package
Imports SySimFWK
Imports EULYNX_Profile.Data_Types

Namespace Simulator_TDS.SubS_TDSPackage
''' <summary>
''' Holds the ports of S3 in the simulation; the constructor keeps no reference to a port, so the
''' core's lookup by name is the only way back to it.
''' </summary>
Public Class S3_S_SCI_TDS_Receive_Track_Circuit_In_SubS_TDS : Inherits OSimDeviceCore
		Public Class OutputPort_d66out_Ability_To_Be_Forced_To_Clear : Inherits OOutputPort(Of Boolean)
			Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S3)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class

		Public Class OutputPort_d66out_Disturbance_Status : Inherits OOutputPort(Of String)
			Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S3)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class

		Public Class OutputPort_d66out_POM_Status : Inherits OOutputPort(Of String)
			Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S3)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class

		Public Class OutputPort_d66out_TVPS_Occupancy_Status : Inherits OOutputPort(Of String)
			Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S3)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class

		Public Class InputPort_P51in : Inherits OInputPort(Of SCI_TDS_Track_Circuits)
			Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S3)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class

		Public Class OutputPort_t66out_TVPS_Occupancy_Status : Inherits OOutputPort(Of PulsedOut)
			Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S3)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class

	''' <summary>
	''' Bind drops the old connections, then joins S3's outputs to the TVPS 2 displays d66 to d69
	''' and t66.
	''' </summary>
	Public Overrides Sub Bind(ErrList As OErrorList)
		' Each loop binds to every core with that name, and a missing name leaves that output
		' unconnected; occupancy goes to d67, POM to d68, disturbance to d69 and the forced-clear
		' flag to d66.
		Dim Dest As OSimDeviceCore = Nothing
		UnBind()
		For Each Dest In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d66")
			BindPort(Dest, "d66out_Ability_To_Be_Forced_To_Clear", "inp", ErrList)
		Next
		For Each Dest In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d69")
			BindPort(Dest, "d66out_Disturbance_Status", "inp", ErrList)
		Next
		For Each Dest In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d68")
			BindPort(Dest, "d66out_POM_Status", "inp", ErrList)
		Next
		For Each Dest In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d67")
			BindPort(Dest, "d66out_TVPS_Occupancy_Status", "inp", ErrList)
		Next
		For Each Dest In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.t66")
			BindPort(Dest, "t66out_TVPS_Occupancy_Status", "inp", ErrList)
		Next
	End Sub
		''' <summary>
		''' The port names given here must match exactly the strings GetSimCore uses to fetch the
		''' ports.
		''' </summary>
		Public Sub New(N As String, D As S_SCI_TDS_Receive_Track_Circuit)
			MyBase.New(D, N)
			SetStudioId("ee820f3e-181b-4b39-99d2-287a04ec73e0")
			Call New OutputPort_d66out_Ability_To_Be_Forced_To_Clear("d66out_Ability_To_Be_Forced_To_Clear", Me, D).SetStudioId("46b005c0-d02e-46ce-9bdd-d8fbb2a5137f")
			Call New OutputPort_d66out_Disturbance_Status("d66out_Disturbance_Status", Me, D).SetStudioId("ced0abdd-9076-406c-985d-aa1dd518d00f")
			Call New OutputPort_d66out_POM_Status("d66out_POM_Status", Me, D).SetStudioId("3aaddcdd-13d7-4acf-9882-85e9faaa563e")
			Call New OutputPort_d66out_TVPS_Occupancy_Status("d66out_TVPS_Occupancy_Status", Me, D).SetStudioId("f78583c3-431d-4b9b-9d4e-579cde58130e")
			Call New InputPort_P51in("P51in", Me, D).SetStudioId("b4e1a796-0ae4-4fd2-a860-0549bc61db69")
			Call New OutputPort_t66out_TVPS_Occupancy_Status("t66out_TVPS_Occupancy_Status", Me, D).SetStudioId("dc7418a0-47b6-4e5d-97cf-8e3bf946fb1b")
		End Sub
End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class S3 : Inherits S_SCI_TDS_Receive_Track_Circuit : Implements OISimDevice
	Protected WithEvents SimCore As OSimDeviceCore
	<System.ComponentModel.Description("Control Tooltip"), System.ComponentModel.Category("SySim")> Public Property SySimTooltip As String = "S3:S_SCI_TDS_Receive_Track_Circuit"
	Private LastScanTime As System.TimeSpan

	Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
		' Builds the core only on the first call; later calls return the same instance, so the
		' ports are created once per control.
		If Me.SimCore Is Nothing Then
			SimCore = New S3_S_SCI_TDS_Receive_Track_Circuit_In_SubS_TDS("SubS_TDS.S3", Me)

			' Walks from the base type upward, setting each property named SimCore (in any letter
			' case, public or not), so base class code shares this core.
			Dim T As Type = Me.GetType.BaseType

			Do While Not (T Is Nothing)
				Dim PInfo As Reflection.PropertyInfo = T.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
				If Not (PInfo Is Nothing) Then PInfo.SetValue(Me, SimCore, Nothing)
				T = T.BaseType
			Loop
			
			d66out_Ability_To_Be_Forced_To_Clear = SimCore.GetOutPorts("d66out_Ability_To_Be_Forced_To_Clear")
			d66out_Disturbance_Status = SimCore.GetOutPorts("d66out_Disturbance_Status")
			d66out_POM_Status = SimCore.GetOutPorts("d66out_POM_Status")
			d66out_TVPS_Occupancy_Status = SimCore.GetOutPorts("d66out_TVPS_Occupancy_Status")
			P51in = SimCore.GetInPorts("P51in")
			' The allowed signal id is the same one given to the P51in port in the core
			' constructor.
			P51in.AddAllowedInputSignal("b4e1a796-0ae4-4fd2-a860-0549bc61db69")
			t66out_TVPS_Occupancy_Status = SimCore.GetOutPorts("t66out_TVPS_Occupancy_Status")
		End If

		Return SimCore
	End Function

	''' <summary>
	''' Runs on each core advance with target time Tm and passes a new default Duration to
	''' SMQueueStep; these Handles clauses fire only once GetSimCore has set the WithEvents field.
	''' </summary>
	Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
		Dim D As New Duration()
		SMQueueStep(Tm, D)
	End Sub

	''' <summary>
	''' SMGInitialize at start and SMGTerminate at end bracket the advance steps.
	''' </summary>
	Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
		SMGInitialize()
	End Sub


	Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
		SMGTerminate()
	End Sub

End Class

End Namespace
