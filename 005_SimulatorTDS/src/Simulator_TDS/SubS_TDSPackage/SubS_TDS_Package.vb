' Defines two simulation devices, F13 and F14, and the core objects that connect them to the
' simulation framework. A device's first GetSimCore call builds its core. The core's constructor
' creates named, typed ports. Reflection then hands the same core to ancestor classes, and the
' device's port fields are fetched back from the core by name. Bind on a core connects its ports
' to every core registered under a fixed name. Once the core is assigned, its start, advance and
' end events drive the device's state machine.
Imports System.ComponentModel
Imports System.Reflection
Imports SySimFWK
Imports SMSupport
Imports Simulation_Package
Namespace Simulator_TDS.SubS_TDSPackage
''' <summary>
''' Simulation core for an F13 device; it owns F13's ports and links two of its port names to cores
''' registered as SubS_TDS.F12.
''' </summary>
Public Class F13_F_Observe_TDP_In_SubS_TDS
 Inherits OSimDeviceCore
''' <summary>
''' MyBase.UnBind runs before any BindPort call, so each Bind begins from the base class's unbound
''' state before adding links.
''' </summary>
Public Overrides Sub Bind(ByVal ErrList As OErrorList)
    Dim PI As OSimDeviceCore
    PI = Nothing
    MyBase.UnBind

    ' Every core registered under this name gets a link. If no core has the name, the loop body
    ' never runs and these ports get no link here.
    For Each PI In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F12")
     MyBase.BindPort(PI, "d53out_Report_TDP_Passing_Status", "d53in_Reported_TDP_Status", ErrList)
    Next PI

    ' Repeats the same name lookup for the direction port pair; BindPort reports problems through
    ' the same ErrList.
    For Each PI In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F12")
     MyBase.BindPort(PI, "d54out_Report_TDP_Direction", "d54int_Reported_TDP_Direction", ErrList)
    Next PI

End Sub

''' <summary>
''' D must really be an F13, or each CType(D, F13) below throws InvalidCastException. Port is typed
''' Object, so each SetStudioId call is resolved at run time on the concrete port class.
''' </summary>
Public Sub New(ByVal N As String, ByVal D As F_Observe_TDP)
    MyBase.New(CType(D, OISimDevice), N)
    MyBase.SetStudioId("f21bc2b0-30a2-4969-bb53-62bfcfb6deac")
    ' These port names must match the strings F13.GetSimCore uses with GetInPorts and GetOutPorts,
    ' or that lookup cannot find the port.
    Dim Port As Object = New InputPort_d51out_EST_EfeS_State("d51out_EST_EfeS_State", Me, CType(D, F13))
    Port.SetStudioId("2cafbb96-94d3-4cb9-9daa-f5438f987dc5")
    Port = New OutputPort_d53out_Report_TDP_Passing_Status("d53out_Report_TDP_Passing_Status", Me, CType(D, F13))
    Port.SetStudioId("8dacdce8-ed07-4993-8bc9-74e7f1dd0392")
    Port = New OutputPort_d54out_Report_TDP_Direction("d54out_Report_TDP_Direction", Me, CType(D, F13))
    Port.SetStudioId("94e6c0a0-6b75-46e7-873b-9f24f2806815")
    Port = New InputPort_D55in_Con_t_TDP_Delay("D55in_Con_t_TDP_Delay", Me, CType(D, F13))
    Port.SetStudioId("afa3a775-c4ed-4875-9f01-fdb342adff18")
    Port = New InputPort_D56in_Con_TDP_Without_Direction("D56in_Con_TDP_Without_Direction", Me, CType(D, F13))
    Port.SetStudioId("ff2ede69-8b80-4c75-a2e1-75ee63e8608f")
    Port = New InputPort_D58_Con_t_TDP_Undefined_Delay("D58_Con_t_TDP_Undefined_Delay", Me, CType(D, F13))
    Port.SetStudioId("21890df0-adac-41e2-99f0-fac0aca9c5f9")
    Port = New InputPort_D63in_Critical_Failure_TDP("D63in_Critical_Failure_TDP", Me, CType(D, F13))
    Port.SetStudioId("e4e662fb-522e-4b97-87ed-f3854597ff4f")
    Port = New InputPort_T59in_Passing_In_Reference_Direction("T59in_Passing_In_Reference_Direction", Me, CType(D, F13))
    Port.SetStudioId("719df3d5-4b30-495e-9b10-f2125ae44035")
    Port = New InputPort_T60in_Passing_Against_Reference_Direction("T60in_Passing_Against_Reference_Direction", Me, CType(D, F13))
    Port.SetStudioId("25d450d7-bde0-481e-876d-791d087a850e")
    Port = New InputPort_T61in_Passing_Without_Direction("T61in_Passing_Without_Direction", Me, CType(D, F13))
    Port.SetStudioId("05956212-ac64-4ac7-9790-51df10f93b1f")
    Port = New InputPort_T62in_Receiving_An_Undefined_Pattern("T62in_Receiving_An_Undefined_Pattern", Me, CType(D, F13))
    Port.SetStudioId("1b468e81-b66d-4f57-ae2f-f8a14b6471dd")
End Sub

''' <summary>
''' Each nested port class fixes only the payload type (String, Integer, Boolean or PulsedIn) and
''' forwards its name, core and owner to the generic base.
''' </summary>
Public Class InputPort_d51out_EST_EfeS_State 
Inherits OInputPort(Of String)

Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F13)
    MyBase.New(N, Core, PortOwner)
End Sub
End Class
Public Class OutputPort_d53out_Report_TDP_Passing_Status 
Inherits OOutputPort(Of String)

Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F13)
    MyBase.New(N, Core, PortOwner)
End Sub
End Class
Public Class OutputPort_d54out_Report_TDP_Direction 
Inherits OOutputPort(Of String)

Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F13)
    MyBase.New(N, Core, PortOwner)
End Sub
End Class
Public Class InputPort_D55in_Con_t_TDP_Delay 
Inherits OInputPort(Of Integer)

Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F13)
    MyBase.New(N, Core, PortOwner)
End Sub
End Class
Public Class InputPort_D56in_Con_TDP_Without_Direction 
Inherits OInputPort(Of Boolean)

Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F13)
    MyBase.New(N, Core, PortOwner)
End Sub
End Class
Public Class InputPort_D58_Con_t_TDP_Undefined_Delay 
Inherits OInputPort(Of Integer)

Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F13)
    MyBase.New(N, Core, PortOwner)
End Sub
End Class
Public Class InputPort_D63in_Critical_Failure_TDP 
Inherits OInputPort(Of Boolean)

Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F13)
    MyBase.New(N, Core, PortOwner)
End Sub
End Class
''' <summary>
''' The four T-prefixed inputs carry PulsedIn values, unlike the D-prefixed value inputs above.
''' </summary>
Public Class InputPort_T59in_Passing_In_Reference_Direction 
Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F13)
    MyBase.New(N, Core, PortOwner)
End Sub
End Class
Public Class InputPort_T60in_Passing_Against_Reference_Direction 
Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F13)
    MyBase.New(N, Core, PortOwner)
End Sub
End Class
Public Class InputPort_T61in_Passing_Without_Direction 
Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F13)
    MyBase.New(N, Core, PortOwner)
End Sub
End Class
Public Class InputPort_T62in_Receiving_An_Undefined_Pattern 
Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F13)
    MyBase.New(N, Core, PortOwner)
End Sub
End Class

End Class


''' <summary>
''' Device side of F13. It links the inherited F_Observe_TDP behaviour to the simulation through the
''' core it creates on first request.
''' </summary>
<ToolboxItem(True)> Public Class F13
    Inherits F_Observe_TDP
    Implements OISimDevice
''' <summary>
''' Declared WithEvents, so the Handles clauses below attach only once GetSimCore assigns this
''' field. No events arrive before that.
''' </summary>
Protected WithEvents SimCore As OSimDeviceCore

Public Overridable Function GetSimCore() As OSimDeviceCore  Implements OISimDevice.GetSimCore
  ' The core is created lazily, and every later call returns the same instance.
  If (SimCore Is Nothing) Then
   SimCore = New F13_F_Observe_TDP_In_SubS_TDS("SubS_TDS.F13", Me)
    Dim t As Type = Me.GetType
    ' Walks up from the immediate base type to Object. Each ancestor that exposes a property named
    ' SimCore, matched case-insensitively at any visibility, receives this same core.
    Do While t.BaseType IsNot Nothing
     Dim pi As PropertyInfo = t.BaseType.GetProperty("SimCore", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic	Or BindingFlags.IgnoreCase)
     If pi IsNot Nothing Then pi.SetValue(Me, SimCore, Nothing)
        t = t.BaseType
    Loop

   ' Each port field is fetched by the exact name given in the core constructor, so a name changed
   ' in only one place breaks the lookup.
   d51out_EST_EfeS_State = SimCore.GetInPorts("d51out_EST_EfeS_State")
   d53out_Report_TDP_Passing_Status = SimCore.GetOutPorts("d53out_Report_TDP_Passing_Status")
   d54out_Report_TDP_Direction = SimCore.GetOutPorts("d54out_Report_TDP_Direction")
   D55in_Con_t_TDP_Delay = SimCore.GetInPorts("D55in_Con_t_TDP_Delay")
   D56in_Con_TDP_Without_Direction = SimCore.GetInPorts("D56in_Con_TDP_Without_Direction")
   D58_Con_t_TDP_Undefined_Delay = SimCore.GetInPorts("D58_Con_t_TDP_Undefined_Delay")
   D63in_Critical_Failure_TDP = SimCore.GetInPorts("D63in_Critical_Failure_TDP")
   T59in_Passing_In_Reference_Direction = SimCore.GetInPorts("T59in_Passing_In_Reference_Direction")
   T60in_Passing_Against_Reference_Direction = SimCore.GetInPorts("T60in_Passing_Against_Reference_Direction")
   T61in_Passing_Without_Direction = SimCore.GetInPorts("T61in_Passing_Without_Direction")
   T62in_Receiving_An_Undefined_Pattern = SimCore.GetInPorts("T62in_Receiving_An_Undefined_Pattern")

 End If
 Return SimCore
End Function

 ''' <summary>
 ''' Tooltip text shown for the device in the SySim property category.
 ''' </summary>
 <Category("SySim"), Description("Control Tooltip")>
 Public Property SySimTooltip As String = "F13:F_Observe_TDP"
Private LastScanTime As TimeSpan
 ''' <summary>
 ''' Each advance of simulated time to Tm queues one state-machine step and passes a newly created
 ''' Duration.
 ''' </summary>
 Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
  Dim D As New Duration
  SMQueueStep(Tm, D)
 End Sub
 ''' <summary>
 ''' Runs SMGInitialize(False) when the simulation starts, before any advance events are handled.
 ''' </summary>
 Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
  SMGInitialize(False)
 End Sub

 ''' <summary>
 ''' Tears down the state machine when the core signals the end of the simulation.
 ''' </summary>
 Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
  SMGTerminate()
 End Sub


End Class
''' <summary>
''' Simulation core for an F14 device. Its only link is the bidirectional p3inout port, which it
''' binds to cores registered as SubS_TDS.F1gen.
''' </summary>
Public Class F14_F_Monitor_Report_Status_In_SubS_TDS
 Inherits OSimDeviceCore
Public Overrides Sub Bind(ByVal ErrList As OErrorList)
    Dim PI As OSimDeviceCore
    PI = Nothing
    MyBase.UnBind

    For Each PI In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1gen")
     ' BindIOPort links the in-out port by the same name on both sides, once for each matching
     ' core.
     MyBase.BindIOPort(PI, "p3inout", "p3inout", ErrList)
    Next PI

End Sub

''' <summary>
''' As with F13, D must be an F14 instance for the casts to succeed. Here four ports are created,
''' and one of them is bidirectional.
''' </summary>
Public Sub New(ByVal N As String, ByVal D As F_Monitor_Report_Status)
    MyBase.New(CType(D, OISimDevice), N)
    MyBase.SetStudioId("67a10ee4-78c9-47d0-bfc8-bf80b744ad9c")
    Dim Port As Object = New InputPort_p2in("p2in", Me, CType(D, F14))
    Port.SetStudioId("12370bf6-1d96-4dd7-953f-354cb55c991f")
    Port = New InputOutputPort_p3inout("p3inout", Me, CType(D, F14))
    Port.SetStudioId("528ed93b-2344-4179-a400-f37213cde514")
    Port = New InputPort_p51in("p51in", Me, CType(D, F14))
    Port.SetStudioId("a85c8aac-6e52-41d3-9364-d3a12f05124a")
    Port = New InputPort_p52in("p52in", Me, CType(D, F14))
    Port.SetStudioId("3991122e-9002-459d-ab78-c34c8c07951a")
End Sub

Public Class InputPort_p2in 
Inherits OInputPort(Of SCI_TDS_Report_TVPS)

Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F14)
    MyBase.New(N, Core, PortOwner)
End Sub
End Class
''' <summary>
''' The constructor sets both flags, so every p3inout starts unconjugated with the conjugation check
''' enabled before Bind pairs it with its partner.
''' </summary>
Public Class InputOutputPort_p3inout 
Inherits OInputOutputPort(Of F_SCI_Specific)

Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F14)
    MyBase.New(N, Core, PortOwner)
    MyBase.SetNeedsConjugatedCheck(True)
    MyBase.SetConjugated(False)
End Sub


End Class
Public Class InputPort_p51in 
Inherits OInputPort(Of SCI_TDS_Track_Circuits)

Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F14)
    MyBase.New(N, Core, PortOwner)
End Sub
End Class
Public Class InputPort_p52in 
Inherits OInputPort(Of SCI_TDS_TDP)

Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F14)
    MyBase.New(N, Core, PortOwner)
End Sub
End Class

End Class


''' <summary>
''' Device side of F14. It follows the same lazy core pattern as F13, but also limits which input
''' signals each port accepts.
''' </summary>
<ToolboxItem(True)> Public Class F14
    Inherits F_Monitor_Report_Status
    Implements OISimDevice
Protected WithEvents SimCore As OSimDeviceCore

Public Overridable Function GetSimCore() As OSimDeviceCore  Implements OISimDevice.GetSimCore
  If (SimCore Is Nothing) Then
   ' The registered name SubS_TDS.F14 is the name other cores' Bind methods would look up with
   ' GetAllSimCoreNamed.
   SimCore = New F14_F_Monitor_Report_Status_In_SubS_TDS("SubS_TDS.F14", Me)
    Dim t As Type = Me.GetType
    Do While t.BaseType IsNot Nothing
     Dim pi As PropertyInfo = t.BaseType.GetProperty("SimCore", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic	Or BindingFlags.IgnoreCase)
     If pi IsNot Nothing Then pi.SetValue(Me, SimCore, Nothing)
        t = t.BaseType
    Loop

   ' Each port is fetched first and then given its allowed input signal ids. p2in accepts four
   ' ids, and p51in shares one of them.
   p2in = SimCore.GetInPorts("p2in")
   p2in.AddAllowedInputSignal("b4e1a796-0ae4-4fd2-a860-0549bc61db69")
   p2in.AddAllowedInputSignal("811b4b77-eeb6-4f88-a072-16c4db414782")
   p2in.AddAllowedInputSignal("3c6194b6-5c51-4f34-8e65-6455b0b27b8d")
   p2in.AddAllowedInputSignal("8d0bdab7-aa7c-4e10-b66b-9c0d523f5809")
   ' The in-out port is fetched with GetInOutPorts rather than GetInPorts and accepts a single
   ' signal id.
   p3inout = SimCore.GetInOutPorts("p3inout")
   p3inout.AddAllowedInputSignal("1e4ea2a0-1465-4c1a-af7e-2fb5fab8bb47")
   p51in = SimCore.GetInPorts("p51in")
   p51in.AddAllowedInputSignal("b4e1a796-0ae4-4fd2-a860-0549bc61db69")
   p52in = SimCore.GetInPorts("p52in")
   p52in.AddAllowedInputSignal("b6d93f3b-74a3-4efd-aee0-f4e78300123d")

 End If
 Return SimCore
End Function

 <Category("SySim"), Description("Control Tooltip")>
 Public Property SySimTooltip As String = "F14:F_Monitor_Report_Status"
Private LastScanTime As TimeSpan
 ''' <summary>
 ''' Same time-advance handling as F13: one queued step per advance, each with a new Duration.
 ''' </summary>
 Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
  Dim D As New Duration
  SMQueueStep(Tm, D)
 End Sub
 ''' <summary>
 ''' The state machine is initialized with False at simulation start and terminated at simulation
 ''' end.
 ''' </summary>
 Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
  SMGInitialize(False)
 End Sub

 Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
  SMGTerminate()
 End Sub


End Class

End Namespace
