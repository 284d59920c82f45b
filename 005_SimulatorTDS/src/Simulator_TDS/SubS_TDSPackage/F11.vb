' Connects an F_Observe_Track_Circuits device to the SySim simulation framework. The core class
' builds eight named, typed ports in its constructor, and Bind links its three outputs to the
' matching inputs of every core named SubS_TDS.F10. The F11 control creates that core lazily in
' GetSimCore, copies it into any inherited SimCore property, and fetches each port by name into
' members inherited from its base class. Once SimCore is set, the core's start, advance and end
' events drive the state machine, so GetSimCore must run before any of them can fire.
Option Strict Off
Option Explicit On

Imports SySimFWK
Imports Simulation_Package
Imports SubS_TDS.SubS_TDS_Utility
Imports SMSupport

Namespace Simulator_TDS.SubS_TDSPackage
	Public Class F11_F_Observe_Track_Circuits_In_SubS_TDS
		Inherits OSimDeviceCore
		''' <summary>
		''' Registers each port under a name string that must match the lookups in F11.GetSimCore
		''' and the names in Bind exactly, or that member stays unset or unbound. P is declared As
		''' Object, so SetStudioId is called late-bound, and D is narrowed to F11 at run time for
		''' the port constructors.
		''' </summary>
		Public Sub New(ByVal N As String, ByVal D As F_Observe_Track_Circuits)
			MyBase.New(D, N)
			SetStudioId("fabf4e71-2917-4742-9e25-e5a9a3cc2280") 'Original Guid="fabf4e71-2917-4742-9e25-e5a9a3cc2280"
			Dim P As Object = New _
			InputPort_D32in_Critical_Failure_TVPS("D32in_Critical_Failure_TVPS", Me, D)
			P.SetStudioId("d4c9f27f-1992-4297-b32e-cd928fca28b7") 'Original Guid="d4c9f27f-1992-4297-b32e-cd928fca28b7"
			P = New _
			OutputPort_d45out_Report_TVPS_Occupancy_Status("d45out_Report_TVPS_Occupancy_Status", Me, D)
			P.SetStudioId("5abf63f4-0a52-4122-b783-e04b52090b39") 'Original Guid="5abf63f4-0a52-4122-b783-e04b52090b39"
			P = New _
			OutputPort_d46out_Report_Ability_To_Be_Forced_To_Clear("d46out_Report_Ability_To_Be_Forced_To_Clear", Me, D)
			P.SetStudioId("72774b1a-02b4-41fe-adaf-d79f9fa2482f") 'Original Guid="72774b1a-02b4-41fe-adaf-d79f9fa2482f"
			P = New _
			OutputPort_d47out_Report_POM_Status("d47out_Report_POM_Status", Me, D)
			P.SetStudioId("549972f4-6ec2-45e2-9dfc-9bdd42b05d0f") 'Original Guid="549972f4-6ec2-45e2-9dfc-9bdd42b05d0f"
			P = New _
			InputPort_D48in_Occupancy_Detected("D48in_Occupancy_Detected", Me, D)
			P.SetStudioId("7bda1cfe-fbb0-444f-88c6-3c4ec5fb696c") 'Original Guid="7bda1cfe-fbb0-444f-88c6-3c4ec5fb696c"
			P = New _
			InputPort_D49in_Power_Monitoring_Failure("D49in_Power_Monitoring_Failure", Me, D)
			P.SetStudioId("12c11f12-09d1-4735-b533-042ac7c18752") 'Original Guid="12c11f12-09d1-4735-b533-042ac7c18752"
			P = New _
			InputPort_D50in_Con_POM_used("D50in_Con_POM_used", Me, D)
			P.SetStudioId("9a171f02-7fe3-40f3-ab15-eadfe57997d8") 'Original Guid="9a171f02-7fe3-40f3-ab15-eadfe57997d8"
			P = New _
			InputPort_d51out_EST_EfeS_State("d51out_EST_EfeS_State", Me, D)
			P.SetStudioId("2754942a-d00c-4205-a21e-7e7512a117d0") 'Original Guid="2754942a-d00c-4205-a21e-7e7512a117d0"
		End Sub
		''' <summary>
		''' Calls UnBind before binding anything. Each loop links one output to every core named
		''' SubS_TDS.F10: if none is found there is no link, and if several are found the output
		''' feeds all of them. Binding problems are collected in ErrList.
		''' </summary>
		Public Overrides Sub Bind(ByVal ErrList As OErrorList)
			Dim DestCore As OSimDeviceCore = Nothing
			UnBind()
			For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F10")
				' Output and input names differ in their direction part, for example
				' d45out_Report_TVPS_Occupancy_Status feeds d45in_Reported_TVPS_Occupancy_Status.
				BindPort(DestCore, "d45out_Report_TVPS_Occupancy_Status", "d45in_Reported_TVPS_Occupancy_Status", ErrList)
			Next
			For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F10")
				BindPort(DestCore, _
				"d46out_Report_Ability_To_Be_Forced_To_Clear", "d46in_Reported_Ability_To_Be_Forced_To_Clear", ErrList)
			Next
			For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F10")
				BindPort(DestCore, "d47out_Report_POM_Status", "d47in_Report_POM_Status", ErrList)
			Next
		End Sub
		''' <summary>
		''' Each port class only fixes the value type and passes name, core and owner to the base:
		''' Boolean here, String for the occupancy and POM reports and the EfeS state.
		''' </summary>
		Public Class InputPort_D32in_Critical_Failure_TVPS
			Inherits OInputPort(Of Boolean)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F11)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		Public Class OutputPort_d45out_Report_TVPS_Occupancy_Status
			Inherits OOutputPort(Of String)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F11)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		Public Class OutputPort_d46out_Report_Ability_To_Be_Forced_To_Clear
			Inherits OOutputPort(Of Boolean)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F11)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		Public Class OutputPort_d47out_Report_POM_Status
			Inherits OOutputPort(Of String)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F11)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		Public Class InputPort_D48in_Occupancy_Detected
			Inherits OInputPort(Of Boolean)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F11)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		Public Class InputPort_D49in_Power_Monitoring_Failure
			Inherits OInputPort(Of Boolean)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F11)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		Public Class InputPort_D50in_Con_POM_used
			Inherits OInputPort(Of Boolean)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F11)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		Public Class InputPort_d51out_EST_EfeS_State
			Inherits OInputPort(Of String)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F11)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
	End Class
	<System.ComponentModel.ToolboxItem(True)> _
	Public Class F11
		Inherits F_Observe_Track_Circuits
		Implements OISimDevice

		Private LastScanTime As TimeSpan
		''' <summary>
		''' Declared WithEvents so the Handles clauses below attach to whichever core is assigned;
		''' while it is Nothing the handlers receive nothing.
		''' </summary>
		Protected WithEvents SimCore As OSimDeviceCore
		Private _SySimTooltip As String = "F11:F_Observe_Track_Circuits"
		<System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")> _
		 Public Property SySimTooltip As String
			Get
				Return _SySimTooltip
			End Get
			Set(ByVal Value As String)
				_SySimTooltip = Value
			End Set
		End Property
		''' <summary>
		''' Creates the core only on the first call and returns the same instance afterwards, so
		''' ports are built and looked up once.
		''' </summary>
		Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
			If SimCore Is Nothing Then
				SimCore = New F11_F_Observe_Track_Circuits_In_SubS_TDS("SubS_TDS.F11", Me)
				Dim T As System.Type = Me.GetType
				' Walks every ancestor type up to Object and sets any SimCore property it finds,
				' public or not and in any letter case, to this core, so base-class code sees the
				' same instance.
				While Not T.BaseType Is Nothing
					Dim PI As Reflection.PropertyInfo = T.BaseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.IgnoreCase)
					If Not PI Is Nothing Then PI.SetValue(Me, SimCore, Nothing)
					T = T.BaseType
				End While
				' Looks up each port by the name given in the core constructor; under Option
				' Strict Off the result is converted to each member's type at run time.
				D32in_Critical_Failure_TVPS = SimCore.GetInPorts("D32in_Critical_Failure_TVPS")
				d45out_Report_TVPS_Occupancy_Status = SimCore.GetOutPorts("d45out_Report_TVPS_Occupancy_Status")
				d46out_Report_Ability_To_Be_Forced_To_Clear = _
				SimCore.GetOutPorts("d46out_Report_Ability_To_Be_Forced_To_Clear")
				d47out_Report_POM_Status = SimCore.GetOutPorts("d47out_Report_POM_Status")
				D48in_Occupancy_Detected = SimCore.GetInPorts("D48in_Occupancy_Detected")
				D49in_Power_Monitoring_Failure = SimCore.GetInPorts("D49in_Power_Monitoring_Failure")
				D50in_Con_POM_used = SimCore.GetInPorts("D50in_Con_POM_used")
				d51out_EST_EfeS_State = SimCore.GetInPorts("d51out_EST_EfeS_State")
			End If
			Return SimCore
		End Function
		''' <summary>
		''' Queues one state machine step up to the target time Tm, with a fresh Duration on each
		''' call.
		''' </summary>
		Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
			Dim Dl As New Duration
			SMQueueStep(Tm, Dl)
		End Sub
		Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
			SMGInitialize(False)
		End Sub
		''' <summary>
		''' Pairs with OnSimulationStart: the state machine is set up by SMGInitialize at each
		''' simulation start and torn down by SMGTerminate at its end.
		''' </summary>
		Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
			SMGTerminate()
		End Sub
	End Class
End Namespace
