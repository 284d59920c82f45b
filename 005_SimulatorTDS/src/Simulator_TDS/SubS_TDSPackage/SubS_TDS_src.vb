' Wraps state-machine devices of a subsystem so a simulation master can find, connect and drive
' them. Each device class (F6, F7) builds its device core lazily in GetSimCore, pushes that core
' into any base type that exposes a SimCore property, then caches typed port references that it
' fetches from the core by name. Core classes create their named ports in their constructors and,
' in Bind, connect those ports to ports on other cores found by registered name. Once SimCore is
' assigned, the core's start, advance and end events drive initialize, queued-step and terminate
' calls on the inherited state machine, so GetSimCore must run before any of them can arrive.
Imports SySimFWK
Imports SMSupport
Imports System.ComponentModel

Namespace Simulator_TDS.SubS_TDSPackage
	''' <summary>
	''' ToolboxItem(True) lets a visual designer offer this type in its toolbox, so it can be placed
	''' like a control.
	''' </summary>
	<ToolboxItem(True)> _
	Public Class F6
		Inherits Simulation_Package.F_Monitor_Time_Values
		Implements SySimFWK.OISimDevice
		
		''' <summary>
		''' Because this is declared WithEvents, assigning it in GetSimCore is what attaches the
		''' Handles methods below; until then no simulation events reach this object.
		''' </summary>
		Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
		''' <summary>
		''' Backs SySimTooltip; the constructor gives it a default of the form "device:state
		''' machine", and the property grid can edit it under the SySim category.
		''' </summary>
		Private _SySimTooltip As String
		Private LastScanTime As System.TimeSpan
		Public Sub New()
			MyBase.New
			_SySimTooltip = "F6:F_Monitor_Time_Values"
		End Sub
		
		<CategoryAttribute("SySim"), _
			DescriptionAttribute("Control Tooltip")> _
		Public Property SySimTooltip As String
			Get
				Return _SySimTooltip
			End Get
			Set
				_SySimTooltip = Value
			End Set
		End Property
		
		''' <summary>
		''' The method is idempotent: the first call builds and wires the core, and later calls
		''' return the same instance without re-fetching ports.
		''' </summary>
		Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
			If (Me.SimCore Is Nothing) Then
				' The string is the registered name that other cores pass to GetAllSimCoreNamed to
				' find this core during binding.
				Me.SimCore = New F6_F_Monitor_Time_Values_In_SubS_TDS("SubS_TDS.F6", Me)
				' The walk starts at the base type, so this class's own SimCore is left alone, and
				' any ancestor that exposes a SimCore property is given the same core instance.
				Dim t As System.Type = Me.GetType.BaseType
				Do While (Not (t) Is Nothing)
					' The flags are added rather than Or-ed, but they are distinct bits, so the
					' mask is the same; IgnoreCase lets a property named with any casing of
					' SimCore match.
					Dim p As System.Reflection.PropertyInfo = t.GetProperty("SimCore", (System.Reflection.BindingFlags.Instance _
									+ (System.Reflection.BindingFlags.Public _
									+ (System.Reflection.BindingFlags.NonPublic _
									+ System.Reflection.BindingFlags.IgnoreCase))))
					If (Not (p) Is Nothing) Then
						' Nothing is the index argument, so this only applies to a non-indexed
						' property.
						p.SetValue(Me, Me.SimCore, Nothing)
					End If
					t = t.BaseType
				Loop
				' Each lookup name must match a port the core registered; CType raises
				' InvalidCastException if the registered port has a different value type.
				Me.d14out_Monitoring_Time = CType(Me.SimCore.GetOutPorts("d14out_Monitoring_Time"),SySimFWK.OOutputPort(Of Boolean)) 
				Me.d16in_Last_Wheel_Out = CType(Me.SimCore.GetInPorts("d16in_Last_Wheel_Out"),SySimFWK.OInputPort(Of Boolean)) 
				Me.D28in_Con_t_Delay_Of_Notification_Of_Availability = CType(Me.SimCore.GetInPorts("D28in_Con_t_Delay_Of_Notification_Of_Availability"),SySimFWK.OInputPort(Of Integer)) 
				Me.D29in_Con_t_Inhibition_Time = CType(Me.SimCore.GetInPorts("D29in_Con_t_Inhibition_Time"),SySimFWK.OInputPort(Of Integer)) 
				Me.D32in_Critical_Failure_TVPS = CType(Me.SimCore.GetInPorts("D32in_Critical_Failure_TVPS"),SySimFWK.OInputPort(Of Boolean)) 
				Me.d51out_EST_EfeS_State = CType(Me.SimCore.GetInPorts("d51out_EST_EfeS_State"),SySimFWK.OInputPort(Of String)) 
				Me.T37in_Wheel_In = CType(Me.SimCore.GetInPorts("T37in_Wheel_In"),SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)) 
				Me.T38in_Wheel_Out = CType(Me.SimCore.GetInPorts("T38in_Wheel_Out"),SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)) 
				Me.T39in_Undefined_Pattern = CType(Me.SimCore.GetInPorts("T39in_Undefined_Pattern"),SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)) 
			End If
			Return Me.SimCore
		End Function
		
		''' <summary>
		''' Each advance creates a new Duration and queues a state-machine step up to time Tm, so no
		''' Duration value carries over from one call to the next.
		''' </summary>
		Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
			Dim D As New Duration
			MyBase.SMQueueStep(Tm, D)
		End Sub
		
		Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
			' Runs when the simulation starts, so the state machine is initialized before the
			' first OnAdvanceTo step is queued.
			MyBase.SMGInitialize(False)
		End Sub
		
		Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
			' Runs when the simulation ends and shuts down the inherited state machine.
			MyBase.SMGTerminate
		End Sub
	End Class

	''' <summary>
	''' Device core for F7: its constructor registers the typed ports, and Bind connects the outputs
	''' it owns to inputs on other cores, found by their registered names.
	''' </summary>
	Public Class F7_F_Perform_FC_P_Or_FC_P_A_In_SubS_TDS
		Inherits OSimDeviceCore
		''' <summary>
		''' Each BindPort pair names an output that this core registers in its constructor and the
		''' input it feeds on the other core, with failures collected in ErrList.
		''' </summary>
		Public Overrides Sub Bind(ByVal ErrList As OErrorList)
			Dim o As OSimDeviceCore = Nothing
			' UnBind runs first, so calling Bind again replaces the earlier connections instead of
			' adding a second set.
			MyBase.UnBind
			' If no core is registered under a name, the loop body never runs, so that connection
			' is skipped and this code adds no error for it.
			For Each o In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F3")
				' The one d18out output fans out to every core named F3, F4 or F5 in these three
				' loops.
				MyBase.BindPort(o, "d18out_Perform_FC_P_or_FC_A", "d18in_Perform_FC_P_Or_FC_P_A", ErrList)
			Next
			For Each o In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F4")
				MyBase.BindPort(o, "d18out_Perform_FC_P_or_FC_A", "d18in_Perform_FC_P_Or_FC_P_A", ErrList)
			Next
			For Each o In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F5")
				MyBase.BindPort(o, "d18out_Perform_FC_P_or_FC_A", "d18in_Perform_FC_P_Or_FC_P_A", ErrList)
			Next
			' d19out_Process_State goes to the F3 and F5 cores only, not to F4.
			For Each o In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F3")
				MyBase.BindPort(o, "d19out_Process_State", "d19in_Process_State", ErrList)
			Next
			For Each o In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F5")
				MyBase.BindPort(o, "d19out_Process_State", "d19in_Process_State", ErrList)
			Next
			' p4out feeds the F1 cores, while p86out and p87out below both feed the F5 cores.
			For Each o In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1")
				MyBase.BindPort(o, "p4out", "p4in", ErrList)
			Next
			For Each o In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F5")
				MyBase.BindPort(o, "p86out", "p86in", ErrList)
			Next
			For Each o In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F5")
				MyBase.BindPort(o, "p87out", "p87in", ErrList)
			Next
		End Sub
	
		''' <summary>
		''' D must also convert to F7, because every port constructor below casts it; if it does
		''' not, CType throws before any port after the failing one is created.
		''' </summary>
		Public Sub New(ByVal N As String, ByVal D As Simulation_Package.F_Perform_FC_P_Or_FC_P_A)
			' The base constructor takes the device first and the name second, the reverse of this
			' constructor's own parameters.
			MyBase.New(D, N)
			SetStudioId("b7424940-f35c-4445-ab12-81592a0b1544")
			' LastSignal is typed Object, so the SetStudioId calls on it are late-bound and are
			' resolved at run time on each port.
			Dim LastSignal As Object
			
			' The new ports are not kept in fields; GetSimCore finds them later by name through
			' GetOutPorts and GetInPorts, so each name passed here must match the name used in
			' those lookups.
			LastSignal = New OutputPort_d18out_Perform_FC_P_or_FC_A("d18out_Perform_FC_P_or_FC_A", Me, CType(D,F7))
			LastSignal.SetStudioId("440e267a-e1e3-4f0e-89f2-ec971dc29a76")
			
			LastSignal = New OutputPort_d19out_Process_State("d19out_Process_State", Me, CType(D,F7))
			LastSignal.SetStudioId("6f3f4f77-b0f0-4745-89ac-a13c8e05c853")
			
			LastSignal = New InputPort_D30in_Con_t_Max_FC_P_or_FC_P_A("D30in_Con_t_Max_FC_P_or_FC_P_A", Me, CType(D,F7))
			LastSignal.SetStudioId("5f130358-71f9-4eed-9c3c-558be98ec378")
			
			LastSignal = New InputPort_D31in_Con_t_Min_FC_P_or_FC_P_A("D31in_Con_t_Min_FC_P_or_FC_P_A", Me, CType(D,F7))
			LastSignal.SetStudioId("93a3a4dd-727e-4e2b-a3ef-fb2fef9c2832")
			
			LastSignal = New InputPort_D32in_Critical_Failure_TVPS("D32in_Critical_Failure_TVPS", Me, CType(D,F7))
			LastSignal.SetStudioId("3fdf387c-a66e-4ff9-b15d-3d6d39f95195")
			
			LastSignal = New OutputPort_p4out("p4out", Me, CType(D,F7))
			LastSignal.SetStudioId("8e6b2c48-270e-466a-aebd-2f6f018f3142")
			
			LastSignal = New OutputPort_p86out("p86out", Me, CType(D,F7))
			LastSignal.SetStudioId("c6504307-b9cd-4a96-9c74-61379854f93e")
			
			LastSignal = New OutputPort_p87out("p87out", Me, CType(D,F7))
			LastSignal.SetStudioId("d1b537c1-ab0d-4c43-b393-1ed660685183")
			
			LastSignal = New InputPort_p8in("p8in", Me, CType(D,F7))
			LastSignal.SetStudioId("8faa6a85-d7f7-4ad1-83db-7b6c468a4301")
			
			LastSignal = New InputPort_T39in_Undefined_Pattern("T39in_Undefined_Pattern", Me, CType(D,F7))
			LastSignal.SetStudioId("42bd484a-d6d4-4863-9ebb-d47858b6bdab")
			
			LastSignal = New InputPort_T40in_Sweeping_Successful("T40in_Sweeping_Successful", Me, CType(D,F7))
			LastSignal.SetStudioId("8e1e07e1-4b3a-42c8-aa30-ad271685b513")
			
			LastSignal = New InputPort_T42in_In_Permitted_Wheel("T42in_In_Permitted_Wheel", Me, CType(D,F7))
			LastSignal.SetStudioId("07ca62d2-889e-4973-9a5c-3058b57975f5")
			
			LastSignal = New InputPort_T43in_Out_Not_Permitted_Wheel("T43in_Out_Not_Permitted_Wheel", Me, CType(D,F7))
			LastSignal.SetStudioId("bfb1d2c7-4bd8-40f9-abd5-63512c9921fb")
			
			LastSignal = New InputPort_T44in_Out_Permitted_Wheel("T44in_Out_Permitted_Wheel", Me, CType(D,F7))
			LastSignal.SetStudioId("1159b066-6498-4e99-b108-48f35cb910c7")
			
			LastSignal = New InputPort_T88in_In_Not_Permitted_Wheel("T88in_In_Not_Permitted_Wheel", Me, CType(D,F7))
			LastSignal.SetStudioId("048b4865-e928-4455-a542-ad4608644010")
			
		End Sub
		''' <summary>
		''' Each nested port class fixes the value type and an owner of type F7 for one named port,
		''' and passes all arguments straight to the framework base port.
		''' </summary>
		Public Class OutputPort_d18out_Perform_FC_P_or_FC_A
			Inherits OOutputPort(Of Boolean)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		Public Class OutputPort_d19out_Process_State
			Inherits OOutputPort(Of String)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		''' <summary>
		''' The two Integer inputs, D30 and D31, carry numeric settings, unlike the Boolean and
		''' pulsed inputs around them.
		''' </summary>
		Public Class InputPort_D30in_Con_t_Max_FC_P_or_FC_P_A
			Inherits OInputPort(Of Integer)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		Public Class InputPort_D31in_Con_t_Min_FC_P_or_FC_P_A
			Inherits OInputPort(Of Integer)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		Public Class InputPort_D32in_Critical_Failure_TVPS
			Inherits OInputPort(Of Boolean)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		''' <summary>
		''' The p-ports carry structured values from the Simulation_Package types rather than
		''' primitives.
		''' </summary>
		Public Class OutputPort_p4out
			Inherits OOutputPort(Of Simulation_Package.Perform_FC)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		Public Class OutputPort_p86out
			Inherits OOutputPort(Of Simulation_Package.Report_Change_Trigger)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		Public Class OutputPort_p87out
			Inherits OOutputPort(Of Simulation_Package.ReportReasonForFailure)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		Public Class InputPort_p8in
			Inherits OInputPort(Of Simulation_Package.Perform_FC_P_Or_FC_P_A)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		Public Class InputPort_T39in_Undefined_Pattern
			Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		Public Class InputPort_T40in_Sweeping_Successful
			Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		Public Class InputPort_T42in_In_Permitted_Wheel
			Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		Public Class InputPort_T43in_Out_Not_Permitted_Wheel
			Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		Public Class InputPort_T44in_Out_Permitted_Wheel
			Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		Public Class InputPort_T88in_In_Not_Permitted_Wheel
			Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
	End Class

	''' <summary>
	''' Device that runs the F_Perform_FC_P_Or_FC_P_A state machine, hooked to its simulation core
	''' in the same way as F6.
	''' </summary>
	<ToolboxItem(True)> _
	Public Class F7
		Inherits Simulation_Package.F_Perform_FC_P_Or_FC_P_A
		Implements SySimFWK.OISimDevice
		
		''' <summary>
		''' Declared WithEvents, so the Handles methods below only receive core events once
		''' GetSimCore has assigned this.
		''' </summary>
		Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
		Private _SySimTooltip As String
		Private LastScanTime As System.TimeSpan
		Public Sub New()
			MyBase.New
			_SySimTooltip = "F7:F_Perform_FC_P_Or_FC_P_A"
		End Sub
		
		<CategoryAttribute("SySim"), _
			DescriptionAttribute("Control Tooltip")> _
		Public Property SySimTooltip As String
			Get
				Return _SySimTooltip
			End Get
			Set
				_SySimTooltip = Value
			End Set
		End Property
		
		Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
			If (Me.SimCore Is Nothing) Then
				' This creates the core class defined above; its constructor registers every port
				' that the lookups below fetch.
				Me.SimCore = New F7_F_Perform_FC_P_Or_FC_P_A_In_SubS_TDS("SubS_TDS.F7", Me)
				Dim t As System.Type = Me.GetType.BaseType
				Do While (Not (t) Is Nothing)
					Dim p As System.Reflection.PropertyInfo = t.GetProperty("SimCore", (System.Reflection.BindingFlags.Instance _
									+ (System.Reflection.BindingFlags.Public _
									+ (System.Reflection.BindingFlags.NonPublic _
									+ System.Reflection.BindingFlags.IgnoreCase))))
					If (Not (p) Is Nothing) Then
						p.SetValue(Me, Me.SimCore, Nothing)
					End If
					t = t.BaseType
				Loop
				' Output ports are fetched with GetOutPorts and inputs with GetInPorts; the lookup
				' kind and the generic type must match how the core created each port, or the cast
				' fails.
				Me.d18out_Perform_FC_P_or_FC_A = CType(Me.SimCore.GetOutPorts("d18out_Perform_FC_P_or_FC_A"),SySimFWK.OOutputPort(Of Boolean)) 
				Me.d19out_Process_State = CType(Me.SimCore.GetOutPorts("d19out_Process_State"),SySimFWK.OOutputPort(Of String)) 
				Me.D30in_Con_t_Max_FC_P_or_FC_P_A = CType(Me.SimCore.GetInPorts("D30in_Con_t_Max_FC_P_or_FC_P_A"),SySimFWK.OInputPort(Of Integer)) 
				Me.D31in_Con_t_Min_FC_P_or_FC_P_A = CType(Me.SimCore.GetInPorts("D31in_Con_t_Min_FC_P_or_FC_P_A"),SySimFWK.OInputPort(Of Integer)) 
				Me.D32in_Critical_Failure_TVPS = CType(Me.SimCore.GetInPorts("D32in_Critical_Failure_TVPS"),SySimFWK.OInputPort(Of Boolean)) 
				Me.p4out = CType(Me.SimCore.GetOutPorts("p4out"),SySimFWK.OOutputPort(Of Simulation_Package.Perform_FC)) 
				Me.p86out = CType(Me.SimCore.GetOutPorts("p86out"),SySimFWK.OOutputPort(Of Simulation_Package.Report_Change_Trigger)) 
				Me.p87out = CType(Me.SimCore.GetOutPorts("p87out"),SySimFWK.OOutputPort(Of Simulation_Package.ReportReasonForFailure)) 
				Me.p8in = CType(Me.SimCore.GetInPorts("p8in"),SySimFWK.OInputPort(Of Simulation_Package.Perform_FC_P_Or_FC_P_A)) 
				' Only p8in is given allowed input signals: five identifiers are registered on it
				' through its OPortBase view, after the port reference is cached.
				CType(Me.p8in,SySimFWK.OPortBase).AddAllowedInputSignal("c2bdf4b7-c8e5-479e-8219-b709b1cb9588")
				CType(Me.p8in,SySimFWK.OPortBase).AddAllowedInputSignal("f496bcb5-6e3e-4326-b276-33ea813effa2")
				CType(Me.p8in,SySimFWK.OPortBase).AddAllowedInputSignal("045b3b5f-d4ac-4f78-8b41-4e8829d96a69")
				CType(Me.p8in,SySimFWK.OPortBase).AddAllowedInputSignal("3cca6017-6dc6-4146-8698-fb63f7155403")
				CType(Me.p8in,SySimFWK.OPortBase).AddAllowedInputSignal("251f7306-bf23-419e-bfe1-c726b50e7a4b")
				' The six pulsed inputs all share the same PulsedIn value type and differ only in
				' the name they are looked up by.
				Me.T39in_Undefined_Pattern = CType(Me.SimCore.GetInPorts("T39in_Undefined_Pattern"),SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)) 
				Me.T40in_Sweeping_Successful = CType(Me.SimCore.GetInPorts("T40in_Sweeping_Successful"),SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)) 
				Me.T42in_In_Permitted_Wheel = CType(Me.SimCore.GetInPorts("T42in_In_Permitted_Wheel"),SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)) 
				Me.T43in_Out_Not_Permitted_Wheel = CType(Me.SimCore.GetInPorts("T43in_Out_Not_Permitted_Wheel"),SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)) 
				Me.T44in_Out_Permitted_Wheel = CType(Me.SimCore.GetInPorts("T44in_Out_Permitted_Wheel"),SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)) 
				Me.T88in_In_Not_Permitted_Wheel = CType(Me.SimCore.GetInPorts("T88in_In_Not_Permitted_Wheel"),SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)) 
			End If
			Return Me.SimCore
		End Function
		
		''' <summary>
		''' This works the same way as F6: a new Duration for each advance, and one step queued up
		''' to time Tm.
		''' </summary>
		Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
			Dim D As New Duration
			MyBase.SMQueueStep(Tm, D)
		End Sub
		
		Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
			' The same initialization call that F6 makes, so both devices start their state
			' machines in the same way.
			MyBase.SMGInitialize(False)
		End Sub
		
		Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
			MyBase.SMGTerminate
		End Sub
	End Class

	''' <summary>
	''' Core with a single output and a single input; its constructor casts the device to F8 for
	''' each port.
	''' </summary>
	Public Class F8_F_Handle_Internal_FC_U_Command_In_SubS_TDS
		Inherits OSimDeviceCore
		''' <summary>
		''' The only connection sends p90out to p90in on every core registered as SubS_TDS.F3; with
		''' none, nothing is bound.
		''' </summary>
		Public Overrides Sub Bind(ByVal ErrList As OErrorList)
			Dim o As OSimDeviceCore = Nothing
			MyBase.UnBind
			For Each o In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F3")
				MyBase.BindPort(o, "p90out", "p90in", ErrList)
			Next
		End Sub
	
		''' <summary>
		''' The device parameter is typed as the base state machine, but both port constructors need
		''' it as F8, so any other device type makes CType throw.
		''' </summary>
		Public Sub New(ByVal N As String, ByVal D As Simulation_Package.F_Handle_Internal_FC_U_Command)
			MyBase.New(D, N)
			SetStudioId("ed25ffac-6b9d-4753-afab-c0b602482053")
			Dim LastSignal As Object
			
			' As in F7's core, the ports live only inside the core and are later found by the
			' names given here.
			LastSignal = New OutputPort_p90out("p90out", Me, CType(D,F8))
			LastSignal.SetStudioId("be5087fe-017e-4b11-af87-79dbb4adae79")
			
			LastSignal = New InputPort_T33in_FC_U("T33in_FC_U", Me, CType(D,F8))
			LastSignal.SetStudioId("42db6599-a56e-4d41-96c9-716b66de4b0a")
			
		End Sub
		Public Class OutputPort_p90out
			Inherits OOutputPort(Of Simulation_Package.Request_Commands)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F8)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		''' <summary>
		''' T33in_FC_U takes the same pulsed input type as the T-prefixed ports of F6 and F7.
		''' </summary>
		Public Class InputPort_T33in_FC_U
			Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F8)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
	End Class

End Namespace
