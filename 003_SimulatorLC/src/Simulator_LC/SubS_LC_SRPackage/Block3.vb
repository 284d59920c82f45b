' Builds a simulation block for a report device from two cooperating classes: a core derived from
' OSimDeviceCore that declares the block's ports and wires them to other cores, and the Block3
' control that creates that core on demand and reacts to its events. GetSimCore constructs the
' core once and stores it in every SimCore property on its base types. It then fills the port
' members it uses by looking each one up by name on the core. Because SimCore is declared
' WithEvents, the start, advance and end handlers only receive events after GetSimCore has
' assigned it.
Imports Simulation_Package
Imports System.ComponentModel
Imports SySimFWK
Imports SySimFWKHelpers
Imports SMSupport
Imports VBSimLibs
Imports EULYNX_Profile


Namespace Simulator_LC.SubS_LC_SRPackage

''' <summary>
''' Ports are declared in the constructor, but connections to other cores are made later in Bind, so
''' a core can exist before its peers do.
''' </summary>
Public Class Block3_F_SCI_LC_Report_In_SubS_LC_SR
	Inherits OSimDeviceCore

	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim T as OSimDeviceCore = Nothing

		' Unbinding comes before the loops, so each Bind pass begins from a cleared state rather
		' than adding to connections from an earlier pass.
		Call UnBind

		' Every core registered under this name is connected, so several matching cores each get
		' the P2out link; with no match the loop body never runs.
		For Each T In Me.GetSimMaster().GetAllSimCoreNamed("SubS_LC_SR.Block5")
			Call BindPort(T,"P2out","P2in",ErrList)
		Next

		' The bidirectional p3inout is linked to a port of the same name on the peer, unlike
		' P2out, which connects to a port named P2in.
		For Each T In Me.GetSimMaster().GetAllSimCoreNamed("SubS_LC_SR.F_SCI")
			Call BindIOPort(T,"p3inout","p3inout",ErrList)
		Next

	End Sub

	''' <summary>
	''' D is passed to each port constructor, whose owner parameter is typed Block3, so D must
	''' actually be a Block3 at run time, as it is when GetSimCore passes Me.
	''' </summary>
	Public Sub New(N As String, D As F_SCI_LC_Report)
		MyBase.New(D, N)
		Call SetStudioId("cdb10885-a9bf-4161-8bb5-f3eef82d03c0")

		' P is typed Object, so each SetStudioId call below is late-bound and resolved at run time
		' on whichever port class was just created.
		Dim P As Object

		' Each port is registered under a name string that GetSimCore later uses to fetch it, so
		' these names must match those lookups exactly.
		P = New InputPort_d1in_Receive_LC_State("d1in_Receive_LC_State",Me,D)
		Call P.SetStudioId("0dd4dac2-6187-4b1f-b3e2-ca8583a97a88")

		P = New InputPort_d3in_LCPF_Protection_State("d3in_LCPF_Protection_State",Me,D)
		Call P.SetStudioId("ac28bb50-5b25-4111-8c90-66c54408b1dc")

		P = New InputPort_d4in_Obstacle_Detection_Status("d4in_Obstacle_Detection_Status",Me,D)
		Call P.SetStudioId("e7871599-dfcd-4447-ab6a-ac906fe2998d")

		P = New InputPort_d50in_PDI_Connection_State("d50in_PDI_Connection_State",Me,D)
		Call P.SetStudioId("368eff09-e68f-470f-a105-a4d0a7894c1e")

		P = New InputPort_d61in_LC_Failure_Status("d61in_LC_Failure_Status",Me,D)
		Call P.SetStudioId("f5012d39-687f-4a10-bde9-b2a8ae480e7a")

		P = New InputPort_d62in_LCPF_Failure_Status("d62in_LCPF_Failure_Status",Me,D)
		Call P.SetStudioId("c9874f9e-39f9-4386-b064-4568089717ad")

		P = New InputPort_d6in_LC_Monitoring_Status("d6in_LC_Monitoring_Status",Me,D)
		Call P.SetStudioId("1649903d-dbd1-4ee2-80e8-3a457d4bf7e7")

		P = New InputPort_d75in_LC_Failure_Status("d75in_LC_Failure_Status",Me,D)
		Call P.SetStudioId("369f0a75-76ff-401a-a690-7520dfd27602")

		P = New InputPort_d7in_Detection_Element_Status("d7in_Detection_Element_Status",Me,D)
		Call P.SetStudioId("bf7b110f-3306-430d-a511-345e30c318cb")

		P = New InputPort_d81in_Local_Operation_Handover("d81in_Local_Operation_Handover",Me,D)
		Call P.SetStudioId("e96b30f1-c896-4dc1-af8d-f3a46676e610")

		P = New InputPort_d82in_Local_Operation_Handover("d82in_Local_Operation_Handover",Me,D)
		Call P.SetStudioId("85f53ca8-785f-45a5-a9ce-4bb32215b445")

		P = New InputPort_d9in_Changed_Monitoring_State("d9in_Changed_Monitoring_State",Me,D)
		Call P.SetStudioId("a9a15dc6-658a-4d52-9901-8ea8fbcc28fe")


		' The single output carries SCI_LC_Report values and is the port that Bind links to P2in
		' on Block5 cores.
		P = New OutputPort_P2out("P2out",Me,D)
		Call P.SetStudioId("94d852da-38f7-4aff-9835-0d6682745e24")

		P = New InputOutputPort_p3inout("p3inout",Me,D)
		Call P.SetStudioId("3e33feb3-7f7b-415e-abed-3d03d14ae92a")
	End Sub

	Public Class InputPort_d1in_Receive_LC_State
		Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block3)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_d3in_LCPF_Protection_State
		Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block3)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_d4in_Obstacle_Detection_Status
		Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block3)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_d50in_PDI_Connection_State
		Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block3)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_d61in_LC_Failure_Status
		Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block3)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_d62in_LCPF_Failure_Status
		Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block3)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_d6in_LC_Monitoring_Status
		Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block3)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_d75in_LC_Failure_Status
		Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block3)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_d7in_Detection_Element_Status
		Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block3)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_d81in_Local_Operation_Handover
		Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block3)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_d82in_Local_Operation_Handover
		Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block3)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_d9in_Changed_Monitoring_State
		Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block3)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class OutputPort_P2out
		Inherits OOutputPort(Of SCI_LC_Report)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block3)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputOutputPort_p3inout
		Inherits OInputOutputPort(Of F_SCI_Specific)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block3)
			MyBase.New(N, Core, PortOwner)
			' Marks this port as needing a conjugation check and as not conjugated itself; both
			' settings are fixed when the port is constructed.
			SetNeedsConjugatedCheck(True)
			SetConjugated(False)
		End Sub
	End Class

End Class

''' <summary>
''' ToolboxItem lets the control appear in a designer toolbox, and SySimTooltip shows under the
''' SySim category in its property grid.
''' </summary>
<ToolboxItem(True)>
Public Class Block3
	Inherits F_SCI_LC_Report
	Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
	Public Sub New()
		MyBase.New()
    End Sub

    Private _SySimTooltip As String ="Block3:F_SCI_LC_Report"
    <Category("SySim"),Description("Control Tooltip")>
    Public Property SySimTooltip As String
    Get
		Return _SySimTooltip
	End Get
	Set(value As String)
		_SySimTooltip=value
	End Set
	End Property
    
    ''' <summary>
    ''' The core is created only on the first call and later calls return the same instance, so port
    ''' lookups and the allowed-signal registration happen once per control.
    ''' </summary>
    Public Overridable Function GetSimCore As OSimDeviceCore Implements OISimDevice.GetSimCore
		If SimCore Is Nothing Then
			SimCore =new Block3_F_SCI_LC_Report_In_SubS_LC_SR("SubS_LC_SR.Block3",Me)

			' The walk starts at the base type, not at Me's own type, and climbs to Object. Every
			' level that exposes a property named SimCore, matched case-insensitively and public
			' or not, receives the same core. For Block3 the first step is F_SCI_LC_Report.
			Dim ThisT As Type =Me.GetType
			Dim T As Type = ThisT.BaseType
			Do While Not T Is Nothing
				' BindingFlags are combined with + here; since the flags are distinct bits, the
				' sum equals combining them with Or.
				Dim PI As Reflection.PropertyInfo =T.GetProperty("SimCore",Reflection.BindingFlags.NonPublic+Reflection.BindingFlags.Public+Reflection.BindingFlags.Instance+Reflection.BindingFlags.IgnoreCase)

				If Not PI Is Nothing
					PI.SetValue(Me, SimCore)
				End If
				T = T.BaseType
			Loop
			' These lookups depend on the constructor having registered ports under exactly these
			' names.
			d1in_Receive_LC_State = SimCore.GetInPorts("d1in_Receive_LC_State")
			d3in_LCPF_Protection_State = SimCore.GetInPorts("d3in_LCPF_Protection_State")
			d4in_Obstacle_Detection_Status = SimCore.GetInPorts("d4in_Obstacle_Detection_Status")
			d50in_PDI_Connection_State = SimCore.GetInPorts("d50in_PDI_Connection_State")
			d61in_LC_Failure_Status = SimCore.GetInPorts("d61in_LC_Failure_Status")
			d62in_LCPF_Failure_Status = SimCore.GetInPorts("d62in_LCPF_Failure_Status")
			d6in_LC_Monitoring_Status = SimCore.GetInPorts("d6in_LC_Monitoring_Status")
			d75in_LC_Failure_Status = SimCore.GetInPorts("d75in_LC_Failure_Status")
			d7in_Detection_Element_Status = SimCore.GetInPorts("d7in_Detection_Element_Status")
			d81in_Local_Operation_Handover = SimCore.GetInPorts("d81in_Local_Operation_Handover")
			d82in_Local_Operation_Handover = SimCore.GetInPorts("d82in_Local_Operation_Handover")
			d9in_Changed_Monitoring_State = SimCore.GetInPorts("d9in_Changed_Monitoring_State")
			P2out = SimCore.GetOutPorts("P2out")
			p3inout = SimCore.GetInOutPorts("p3inout")
			' Registers a signal identifier that the p3inout port accepts as input; this runs
			' once, because it sits inside the first-creation branch.
			p3inout.AddAllowedInputSignal("1e4ea2a0-1465-4c1a-af7e-2fb5fab8bb47")
		End If

		Return SimCore
	End Function


    Private LastScanTime As TimeSpan


	''' <summary>
	''' On each advance event, the target time Tm and a freshly created Duration are handed to
	''' SMQueueStep.
	''' </summary>
	Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
		Dim Sd As New Duration
		SMQueueStep(Tm, Sd)
	End Sub

	''' <summary>
	''' Initialization runs at simulation start rather than in GetSimCore, so a control can hold a
	''' core before any run begins; SMGTerminate at the end is the matching step.
	''' </summary>
	Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
		SMGInitialize(False)
	End Sub

	Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
		SMGTerminate
    End Sub

End Class
End Namespace
