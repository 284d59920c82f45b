' Adapts the LCPF observer block to the SySim framework through a simulation core, in the same
' pattern as Block8. Block9's GetSimCore creates the core once and pushes it by reflection into
' each ancestor's SimCore property. It then copies the core's nine ports into the inherited port
' fields. The core's Bind wires this block's four outputs to inputs on every core registered as
' SubS_LC_SR.Block3, SubS_LC_SR.Block6 or SubS_LC_SR.Block8. Those peers must therefore be
' registered under those names when Bind runs. Core events drive the inherited state machine
' through run start, time advance and run end.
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
''' Core for Block9, with five input ports and four output ports, each declared once by name in the
''' constructor.
''' </summary>
Public Class Block9_F_Observe_LCPF_In_SubS_LC_SR
	Inherits OSimDeviceCore
	''' <summary>
	''' Each loop links one of this core's outputs to the like-named input on the peer cores. A peer
	''' name with no registered cores yields no link for that pass.
	''' </summary>
	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim coreBeh As OSimDeviceCore
		coreBeh = Nothing
		UnBind()
		
		For Each CorNam As  OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block3") 
		  BindPort(CorNam, "d3out_LCPF_Protection_State", "d3in_LCPF_Protection_State", ErrList)
		Next

		' The protection-state output also goes to Block6 cores as well as Block3, so one output
		' feeds several peers.
		For Each CorNam As  OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block6") 
		  BindPort(CorNam, "d3out_LCPF_Protection_State", "d3in_LCPF_Protection_State", ErrList)
		Next

		For Each CorNam As  OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block3") 
		  BindPort(CorNam, "d4out_Obstacle_Detection_Status", "d4in_Obstacle_Detection_Status", ErrList)
		Next

		' Block8 cores are the peers for the LCPF failure-state pair.
		For Each CorNam As  OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block8") 
		  BindPort(CorNam, "d74out_LCPF_Failure_State", "d74in_LCPF_Failure_State", ErrList)
		Next

		' The last pass sends the changed monitoring state to Block3 cores.
		For Each CorNam As  OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block3") 
		  BindPort(CorNam, "d9out_Changed_Monitoring_State", "d9in_Changed_Monitoring_State", ErrList)
		Next

	End Sub
	''' <summary>
	''' D is the Block9 control. It is handed to each port as owner, and to the base ahead of the
	''' name N.
	''' </summary>
	Public Sub New(N As String, D As Simulation_Package.F_Observe_LCPF)
		MyBase.New(D, N)
		Me.SetStudioId("737b0393-2146-46fc-a9ae-b1801aef2f34")
		Dim p As Object
		' Each name string here is what GetSimCore, and for outputs also Bind, matches on.
		' Renaming a port therefore means changing the string everywhere it appears.
		p = New InputPort_D109in_Con_Use_Obstacle_Detection("D109in_Con_Use_Obstacle_Detection", Me,  D)
		p.SetStudioId("5b965799-f687-4d0a-a6d8-f975714c439e")
		p = New InputPort_D30in_LCPF_Protection_State("D30in_LCPF_Protection_State", Me,  D)
		p.SetStudioId("c945111b-8c0b-4fd8-bf9e-017c3ee9807c")
		p = New InputPort_D31in_Obstacle_Detection_State("D31in_Obstacle_Detection_State", Me,  D)
		p.SetStudioId("e5396952-57ae-46da-87ed-d66e42a7aa83")
		p = New InputPort_D32in_LCPF_Failure_State("D32in_LCPF_Failure_State", Me,  D)
		p.SetStudioId("b308f3ec-5cca-4914-bc1d-e5b2b0fa931e")
		p = New InputPort_D33in_Monitoring_State("D33in_Monitoring_State", Me,  D)
		p.SetStudioId("a0022ecc-7d15-42ec-80fc-26c8b3db48bc")
		' Of these nine ports, only the four outputs are named in Bind.
		p = New OutputPort_d3out_LCPF_Protection_State("d3out_LCPF_Protection_State", Me,  D)
		p.SetStudioId("9fa2240f-214d-48e1-8c69-3efb03ac2e57")
		p = New OutputPort_d4out_Obstacle_Detection_Status("d4out_Obstacle_Detection_Status", Me,  D)
		p.SetStudioId("c2c5e524-889e-42b2-9eb9-c7e1a49c55b1")
		p = New OutputPort_d74out_LCPF_Failure_State("d74out_LCPF_Failure_State", Me,  D)
		p.SetStudioId("db5e71b1-7cc4-4224-97e7-9f4727641f90")
		p = New OutputPort_d9out_Changed_Monitoring_State("d9out_Changed_Monitoring_State", Me,  D)
		p.SetStudioId("c30ca4b1-a133-4322-a016-2525a4649eb8")
	End Sub

	''' <summary>
	''' D109, D31 and D32 are the Boolean inputs. Their type must stay Boolean to match the casts in
	''' GetSimCore.
	''' </summary>
	Public Class InputPort_D109in_Con_Use_Obstacle_Detection
		Inherits OInputPort(Of Boolean)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block9)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_D30in_LCPF_Protection_State
		Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block9)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_D31in_Obstacle_Detection_State
		Inherits OInputPort(Of Boolean)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block9)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_D32in_LCPF_Failure_State
		Inherits OInputPort(Of Boolean)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block9)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_D33in_Monitoring_State
		Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block9)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class OutputPort_d3out_LCPF_Protection_State
		Inherits OOutputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block9)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class OutputPort_d4out_Obstacle_Detection_Status
		Inherits OOutputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block9)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class OutputPort_d74out_LCPF_Failure_State
		Inherits OOutputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block9)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class OutputPort_d9out_Changed_Monitoring_State
		Inherits OOutputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block9)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

End Class
''' <summary>
''' Control form of the LCPF observer, exposing its core through OISimDevice.GetSimCore.
''' </summary>
<ToolboxItem(True)>
Public Class Block9 
	Inherits Simulation_Package.F_Observe_LCPF
	Implements  SySimFWK.OISimDevice
#Region "OISimDevice"
	<Category("SySim"), Description("Control Tooltip")> _
	Public Property SySimTooltip As String = "Block9:F_Observe_LCPF"
	''' <summary>
	''' Because of WithEvents, the OnAdvanceTo, OnSimulationStart and OnSimulationEnd handlers hook
	''' onto the core as soon as GetSimCore assigns it.
	''' </summary>
	Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
	Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
		' All setup runs only while SimCore is Nothing, so repeated calls return the same core
		' without rebuilding ports.
		If SimCore Is Nothing Then
			' SubS_LC_SR.Block9 is the name peers use to find this core through
			' GetAllSimCoreNamed.
			SimCore = New Block9_F_Observe_LCPF_In_SubS_LC_SR("SubS_LC_SR.Block9", Me)
	Dim SimCoreType As Type
	SimCoreType = Me.GetType()
	Dim SimCoreBase As Type
	SimCoreBase = SimCoreType.BaseType
	
	  ' For a Block9 instance, the walk visits F_Observe_LCPF, then that type's bases up to
	  ' Object, and stops when BaseType returns Nothing.
	  Do While SimCoreBase IsNot Nothing
	    Dim SimCoreProperty As System.Reflection.PropertyInfo
	    SimCoreProperty = SimCoreBase.GetProperty("SimCore",
	      Reflection.BindingFlags.IgnoreCase + 
	      System.Reflection.BindingFlags.Instance + 
	      System.Reflection.BindingFlags.Public + 
	      System.Reflection.BindingFlags.NonPublic)
	    If SimCoreProperty IsNot Nothing Then
	      ' The value written is the very core just created, so the control and its base classes
	      ' share one instance.
	      SimCoreProperty.SetValue(Me, SimCore, Nothing)
	    End If
	    SimCoreBase = SimCoreBase.BaseType
	  Loop
	' The casts must agree with the port classes: Boolean for D109, D31 and D32, and String for
	' the other six ports.
	D109in_Con_Use_Obstacle_Detection = CType(SimCore.GetInPorts("D109in_Con_Use_Obstacle_Detection"), 
			OInputPort(Of Boolean))
	D30in_LCPF_Protection_State = CType(SimCore.GetInPorts("D30in_LCPF_Protection_State"), 
			OInputPort(Of String))
	D31in_Obstacle_Detection_State = CType(SimCore.GetInPorts("D31in_Obstacle_Detection_State"), 
			OInputPort(Of Boolean))
	D32in_LCPF_Failure_State = CType(SimCore.GetInPorts("D32in_LCPF_Failure_State"), 
			OInputPort(Of Boolean))
	D33in_Monitoring_State = CType(SimCore.GetInPorts("D33in_Monitoring_State"), 
			OInputPort(Of String))
	d3out_LCPF_Protection_State = CType(SimCore.GetOutPorts("d3out_LCPF_Protection_State"), 
			OOutputPort(Of String))
	d4out_Obstacle_Detection_Status = CType(SimCore.GetOutPorts("d4out_Obstacle_Detection_Status"), 
			OOutputPort(Of String))
	d74out_LCPF_Failure_State = CType(SimCore.GetOutPorts("d74out_LCPF_Failure_State"), 
			OOutputPort(Of String))
	d9out_Changed_Monitoring_State = CType(SimCore.GetOutPorts("d9out_Changed_Monitoring_State"), 
			OOutputPort(Of String))
		End If
		Return SimCore
	End Function
#End Region
	
#Region "Scheduler"
	Dim LastScanTime As TimeSpan
	''' <summary>
	''' Each advance gets its own new Duration, so nothing carries over between steps through this
	''' variable.
	''' </summary>
	Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
		Dim Dur As New Duration
		SMQueueStep(Tm, Dur)
	End Sub
	''' <summary>
	''' Initialises the state machine when the run starts, passing False.
	''' </summary>
	Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
		SMGInitialize(False)
	End Sub
	''' <summary>
	''' Ends the state machine when the core reports the end of the run.
	''' </summary>
	Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
		SMGTerminate()
	End Sub
#End Region
End Class
End Namespace
