' Wraps the failure-state observer block in a simulation core so the SySim framework can wire and
' schedule it. The Block8 control builds its core on the first GetSimCore call. It hands that same
' core to each ancestor type that has a SimCore property. It then copies the core's typed ports,
' found by name, into the inherited port fields. The core's Bind links its two failure-status
' outputs to the like-named inputs on every core registered as SubS_LC_SR.Block3. Core events then
' drive the inherited state machine: a run start initialises it, each time advance queues a step,
' and a run end terminates it.
Imports EULYNX_Profile
Imports Simulation_Package
Imports EULYNX_Profile.CI_BufferPacket
Imports EULYNX_Profile.ExternalDevice
Imports EULYNX_Profile.InternalConnection
Imports EULYNX_Profile.Controls
Imports SubS_LC_SR.Common
Imports SMSupport
Imports SySimFWK
Imports SubS_LC_SR
Imports System.ComponentModel
Imports System.ComponentModel.Design

Namespace Simulator_LC.SubS_LC_SRPackage
''' <summary>
''' Simulation core for Block8. Its constructor declares the block's seven ports by name, and Bind
''' connects ports to other cores that the sim master finds by name.
''' </summary>
Public Class Block8_F_Observe_Failure_State_In_SubS_LC_SR
	Inherits OSimDeviceCore
	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim coreBeh As OSimDeviceCore
		coreBeh = Nothing
		' UnBind runs before any BindPort, so each Bind call starts from the links it makes
		' itself.
		UnBind()
		
		' Every core that the master returns under the name SubS_LC_SR.Block3 gets a link. If none
		' is registered, the loop body never runs and no link is made. ErrList is passed so
		' BindPort can record problems.
		For Each CorNam As  OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block3") 
		  BindPort(CorNam, "d61out_LC_Failure_Status", "d61in_LC_Failure_Status", ErrList)
		Next

		' Same lookup repeated for the LCPF failure-status pair. The port name strings are the
		' only tie to the ports declared in the constructor, so they must exist on both sides.
		For Each CorNam As  OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block3") 
		  BindPort(CorNam, "d62out_LCPF_Failure_Status", "d62in_LCPF_Failure_Status", ErrList)
		Next

	End Sub
	''' <summary>
	''' D is the Block8 control that owns the ports. The base call takes it before the name N, the
	''' reverse of this constructor's order.
	''' </summary>
	Public Sub New(N As String, D As Simulation_Package.F_Observe_Failure_State)
		MyBase.New(D, N)
		Me.SetStudioId("6a6ad784-bd11-4d92-b4dc-f32da1d5d1dc")
		Dim p As Object
		' Each port's name string must equal the one GetSimCore uses to look it up. Its type
		' argument must match the CType there, or the cast fails. p is declared Object, so
		' SetStudioId is resolved late-bound on each port.
		p = New InputPort_d51out_EST_EfeS_State("d51out_EST_EfeS_State", Me,  D)
		p.SetStudioId("5111e9ea-6d51-45b0-be0f-b31fc81f5dca")
		p = New InputPort_D60in_LC_Failure("D60in_LC_Failure", Me,  D)
		p.SetStudioId("0acc4f7c-ba29-44ec-924e-4fe4a654ddee")
		p = New OutputPort_d61out_LC_Failure_Status("d61out_LC_Failure_Status", Me,  D)
		p.SetStudioId("25d31ddd-cbf6-4a92-8f22-abcd149fb1f8")
		p = New OutputPort_d62out_LCPF_Failure_Status("d62out_LCPF_Failure_Status", Me,  D)
		p.SetStudioId("d34dee0a-30be-42db-9b14-e2c80a07ef37")
		p = New InputPort_D67in_Con_LCPF_Failure_Status_After_Present_Failure("D67in_Con_LCPF_Failure_Status_After_Present_Failure", Me,  D)
		p.SetStudioId("dfccee2d-8045-428c-82d4-5af6af4c27ba")
		p = New InputPort_D69in_Con_LC_Failure_Status_After_Present_Failure("D69in_Con_LC_Failure_Status_After_Present_Failure", Me,  D)
		p.SetStudioId("943b79a6-291b-4341-a5d5-6915f2614433")
		p = New InputPort_d74in_LCPF_Failure_State("d74in_LCPF_Failure_State", Me,  D)
		p.SetStudioId("b222dc24-899e-4350-9475-05573a7976e0")
	End Sub

	''' <summary>
	''' The port classes add nothing to their generic base. Each one fixes the value type and
	''' requires a Block8 as owner.
	''' </summary>
	Public Class InputPort_d51out_EST_EfeS_State 
		Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block8)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_D60in_LC_Failure
		Inherits OInputPort(Of Boolean)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block8)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class OutputPort_d61out_LC_Failure_Status
		Inherits OOutputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block8)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class OutputPort_d62out_LCPF_Failure_Status
		Inherits OOutputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block8)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_D67in_Con_LCPF_Failure_Status_After_Present_Failure
		Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block8)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_D69in_Con_LC_Failure_Status_After_Present_Failure
		Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block8)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_d74in_LCPF_Failure_State
		Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block8)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

End Class
''' <summary>
''' Designer-visible control that adds the SySim device interface to the failure-state observer.
''' </summary>
<ToolboxItem(True)>
Public Class Block8 
	Inherits Simulation_Package.F_Observe_Failure_State
	Implements  SySimFWK.OISimDevice
#Region "OISimDevice"
	<Category("SySim"), Description("Control Tooltip")> _
	Public Property SySimTooltip As String = "Block8:F_Observe_Failure_State"
	''' <summary>
	''' WithEvents attaches the Handles clauses below to whichever core is assigned here, so
	''' assigning this field also wires the scheduler callbacks.
	''' </summary>
	Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
	Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
		' The core is built once, and later calls return the cached instance.
		If SimCore Is Nothing Then
			' SubS_LC_SR.Block8 is the name under which other cores' Bind finds this core.
			SimCore = New Block8_F_Observe_Failure_State_In_SubS_LC_SR("SubS_LC_SR.Block8", Me)
	Dim SimCoreType As Type
	SimCoreType = Me.GetType()
	Dim SimCoreBase As Type
	SimCoreBase = SimCoreType.BaseType
	
	  ' Walks up the inheritance chain until BaseType is Nothing. Any SimCore property found on an
	  ' ancestor, public or not and in any letter case, is set to this same core so base-class
	  ' code uses it too.
	  Do While SimCoreBase IsNot Nothing
	    Dim SimCoreProperty As System.Reflection.PropertyInfo
	    SimCoreProperty = SimCoreBase.GetProperty("SimCore",
	      Reflection.BindingFlags.IgnoreCase + 
	      System.Reflection.BindingFlags.Instance + 
	      System.Reflection.BindingFlags.Public + 
	      System.Reflection.BindingFlags.NonPublic)
	    If SimCoreProperty IsNot Nothing Then
	      SimCoreProperty.SetValue(Me, SimCore, Nothing)
	    End If
	    SimCoreBase = SimCoreBase.BaseType
	  Loop
	' Copies each port from the core into the inherited field of the same name. These lookups rely
	' on the ports that the core's constructor created.
	d51out_EST_EfeS_State = CType(SimCore.GetInPorts("d51out_EST_EfeS_State"), 
			OInputPort(Of String))
	D60in_LC_Failure = CType(SimCore.GetInPorts("D60in_LC_Failure"), 
			OInputPort(Of Boolean))
	d61out_LC_Failure_Status = CType(SimCore.GetOutPorts("d61out_LC_Failure_Status"), 
			OOutputPort(Of String))
	d62out_LCPF_Failure_Status = CType(SimCore.GetOutPorts("d62out_LCPF_Failure_Status"), 
			OOutputPort(Of String))
	D67in_Con_LCPF_Failure_Status_After_Present_Failure = CType(SimCore.GetInPorts("D67in_Con_LCPF_Failure_Status_After_Present_Failure"), 
			OInputPort(Of String))
	D69in_Con_LC_Failure_Status_After_Present_Failure = CType(SimCore.GetInPorts("D69in_Con_LC_Failure_Status_After_Present_Failure"), 
			OInputPort(Of String))
	d74in_LCPF_Failure_State = CType(SimCore.GetInPorts("d74in_LCPF_Failure_State"), 
			OInputPort(Of String))
		End If
		Return SimCore
	End Function
#End Region
	
#Region "Scheduler"
	Dim LastScanTime As TimeSpan
	''' <summary>
	''' On each time advance, queues one state-machine step for time Tm with a fresh default
	''' Duration.
	''' </summary>
	Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
		Dim Dur As New Duration
		SMQueueStep(Tm, Dur)
	End Sub
	''' <summary>
	''' Run start and run end bracket the state machine: it is initialised here and terminated in
	''' OnSimulationEnd.
	''' </summary>
	Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
		SMGInitialize(False)
	End Sub
	Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
		SMGTerminate()
	End Sub
#End Region
End Class
End Namespace
