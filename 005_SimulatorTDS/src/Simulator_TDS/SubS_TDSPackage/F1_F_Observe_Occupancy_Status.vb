' Couples the F1 state machine class to the SySim framework through a device core with fourteen
' named ports: ten inputs and four outputs. GetSimCore creates the core once, shares it with any
' SimCore property up the base type chain, and copies each port into its field by name. Because
' the core is held WithEvents, its advance, start and end events then drive the inherited
' SMQueueStep, SMGInitialize and SMGTerminate. The core's Bind connects only the four outputs,
' sending them to cores registered as SubS_TDS.F3, F4, F5, F6 and Fillinglevel.
Option Strict Off
Option Explicit On
Option Infer On

Imports System
Imports SySimFWK
Imports SMSupport
Imports EULYNX_Profile

Namespace Simulator_TDS.SubS_TDSPackage
<ComponentModel.ToolboxItem(True)>
Public Class F1
inherits Simulation_Package.F_Observe_Occupancy_Status
    Implements OISimDevice

    ''' <summary>
    ''' Assigned in GetSimCore; until then the Handles clauses below have no source object, so no
    ''' framework event reaches them.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "F1:F_Observe_Occupancy_Status"
    <ComponentModel.Category("SySim"), ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore

        ' Later calls skip this block and return the stored core, so the port lookups and signal
        ' registrations happen once per instance.
        If SimCore Is Nothing Then
            SimCore = New F1_F_Observe_Occupancy_Status_In_SubS_TDS("SubS_TDS.F1", Me)
            ' GetProperty is queried on each ancestor with case ignored and both visibilities, so
            ' a base type with a property called SimCore in any casing gets the new core; a type
            ' without such a property is skipped.
            Dim Base As Type = Me.GetType.BaseType
            Do While Not Base Is Nothing
                Dim CoreProp As Reflection.PropertyInfo = Base.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If Not CoreProp Is Nothing Then CoreProp.SetValue(Me, SimCore, Nothing)
                Base = Base.BaseType
            Loop
            ' Outputs come from GetOutPorts and inputs from GetInPorts, matched by the exact names
            ' used when the core constructed them.
            Me.d10out_Fillinglevel = Me.SimCore.GetOutPorts("d10out_Fillinglevel")
            Me.d14n_Monitoring_Time = Me.SimCore.GetInPorts("d14n_Monitoring_Time")
            Me.d16out_Last_Wheel_Out = Me.SimCore.GetOutPorts("d16out_Last_Wheel_Out")
            Me.D26in_Con_Variant_A_is_used = Me.SimCore.GetInPorts("D26in_Con_Variant_A_is_used")
            Me.D28in_Con_t_Delay_Of_Notification_Of_Availability = Me.SimCore.GetInPorts("D28in_Con_t_Delay_Of_Notification_Of_Availability")
            Me.D32in_Critical_Failure_TVPS = Me.SimCore.GetInPorts("D32in_Critical_Failure_TVPS")
            ' Although named with "out", d51out_EST_EfeS_State is constructed as an input port and
            ' fetched with GetInPorts.
            Me.d51out_EST_EfeS_State = Me.SimCore.GetInPorts("d51out_EST_EfeS_State")
            Me.d9out_Occupancy_Status = Me.SimCore.GetOutPorts("d9out_Occupancy_Status")
            Me.p4in = Me.SimCore.GetInPorts("p4in")
            ' p4in and p5in each get one allowed input signal identifier immediately after lookup;
            ' the other ports get none here.
            Me.p4in.AddAllowedInputSignal("ffe5b51d-ee4b-4bd8-b0b9-a1569d87561c")
            Me.p5in = Me.SimCore.GetInPorts("p5in")
            Me.p5in.AddAllowedInputSignal("4da595c8-87f7-46b9-b691-96d6f211c7b7")
            Me.p86out = Me.SimCore.GetOutPorts("p86out")
            Me.T37in_Wheel_In = Me.SimCore.GetInPorts("T37in_Wheel_In")
            Me.T38in_Wheel_Out = Me.SimCore.GetInPorts("T38in_Wheel_Out")
            Me.T39in_Undefined_Pattern = Me.SimCore.GetInPorts("T39in_Undefined_Pattern")
        End If
        Return SimCore
    End Function


    Private LastScanTime As TimeSpan

    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        ' One queued state machine step per framework time advance, at time Tm, with a new
        ' Duration as the cycle time.
        Dim CycleTime As New Duration
        Me.SMQueueStep(Tm, CycleTime)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        ' SMGInitialize(False) at start pairs with SMGTerminate at end, the inherited state
        ' machine's lifecycle bounds.
        Me.SMGInitialize(False)
    End Sub
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        Me.SMGTerminate()
    End Sub

End Class

Public Class F1_F_Observe_Occupancy_Status_In_SubS_TDS
    Inherits OSimDeviceCore

''' <summary>
''' Binds only the four outputs. d9out_Occupancy_Status goes to F3, F4 and F5, and
''' d10out_Fillinglevel goes to F5 as d10in_Fillinglevel and to Fillinglevel as inp.
''' d16out_Last_Wheel_Out goes to F6 and p86out to F5. With two cores registered as F5, each F5 loop
''' would bind its output to both.
''' </summary>
Public Overrides Sub Bind(ErrList As OErrorList)
        Dim TempClientCore As OSimDeviceCore = Nothing
        ' UnBind runs first, before any of the loops add bindings.
        MyBase.UnBind()
        ' Each loop does its own name lookup, so F5 is looked up three times, once for each output
        ' that reaches it.
        For Each TempClientCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F5")
            MyBase.BindPort(TempClientCore, "d10out_Fillinglevel", "d10in_Fillinglevel", ErrList)
        Next
        For Each TempClientCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.Fillinglevel")
            MyBase.BindPort(TempClientCore, "d10out_Fillinglevel", "inp", ErrList)
        Next
        For Each TempClientCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F6")
            MyBase.BindPort(TempClientCore, "d16out_Last_Wheel_Out", "d16in_Last_Wheel_Out", ErrList)
        Next
        For Each TempClientCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F3")
            MyBase.BindPort(TempClientCore, "d9out_Occupancy_Status", "d9in_Occupancy_Status", ErrList)
        Next
        For Each TempClientCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F4")
            MyBase.BindPort(TempClientCore, "d9out_Occupancy_Status", "d9in_Occupancy_Status", ErrList)
        Next
        For Each TempClientCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F5")
            MyBase.BindPort(TempClientCore, "d9out_Occupancy_Status", "d9in_Occupancy_Status", ErrList)
        Next
        For Each TempClientCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F5")
            MyBase.BindPort(TempClientCore, "p86out", "p86in", ErrList)
        Next
    End Sub
        ''' <summary>
        ''' The type argument of each port class fixes the value it carries: Integer, Boolean or
        ''' String for the data ports, a message class for p4in, p5in and p86out, and
        ''' Data_Types.PulsedIn for the three T ports.
        ''' </summary>
        Public Class OutputPort_d10out_Fillinglevel
        Inherits OOutputPort(Of Integer)

        Public Sub New(N As String, Core As OSimDeviceCore, ByVal PortOwner As F1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d14n_Monitoring_Time
        Inherits OInputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, ByVal PortOwner As F1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_d16out_Last_Wheel_Out
        Inherits OOutputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, ByVal PortOwner As F1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D26in_Con_Variant_A_is_used
        Inherits OInputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, ByVal PortOwner As F1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D28in_Con_t_Delay_Of_Notification_Of_Availability
        Inherits OInputPort(Of Integer)

        Public Sub New(N As String, Core As OSimDeviceCore, ByVal PortOwner As F1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D32in_Critical_Failure_TVPS
        Inherits OInputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, ByVal PortOwner As F1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d51out_EST_EfeS_State
        Inherits OInputPort(Of String)

        Public Sub New(N As String, Core As OSimDeviceCore, ByVal PortOwner As F1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_d9out_Occupancy_Status
        Inherits OOutputPort(Of String)

        Public Sub New(N As String, Core As OSimDeviceCore, ByVal PortOwner As F1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' p4in carries Perform_FC and p5in carries Perform_DRFC, the two message inputs whose allowed
    ''' signals GetSimCore registers.
    ''' </summary>
    Public Class InputPort_p4in
        Inherits OInputPort(Of Simulation_Package.Perform_FC)

        Public Sub New(N As String, Core As OSimDeviceCore, ByVal PortOwner As F1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_p5in
        Inherits OInputPort(Of Simulation_Package.Perform_DRFC)

        Public Sub New(N As String, Core As OSimDeviceCore, ByVal PortOwner As F1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_p86out
        Inherits OOutputPort(Of Simulation_Package.Report_Change_Trigger)

        Public Sub New(N As String, Core As OSimDeviceCore, ByVal PortOwner As F1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' T37in_Wheel_In, T38in_Wheel_Out and T39in_Undefined_Pattern are the only ports of this core
    ''' typed Data_Types.PulsedIn.
    ''' </summary>
    Public Class InputPort_T37in_Wheel_In
        Inherits OInputPort(Of Data_Types.PulsedIn)

        Public Sub New(N As String, Core As OSimDeviceCore, ByVal PortOwner As F1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T38in_Wheel_Out
        Inherits OInputPort(Of Data_Types.PulsedIn)

        Public Sub New(N As String, Core As OSimDeviceCore, ByVal PortOwner As F1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T39in_Undefined_Pattern
        Inherits OInputPort(Of Data_Types.PulsedIn)

        Public Sub New(N As String, Core As OSimDeviceCore, ByVal PortOwner As F1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' D is typed as F_Observe_Occupancy_Status, but every port constructor expects an F1. Option
    ''' Strict Off turns that into a run-time conversion that throws InvalidCastException for any
    ''' other subclass; GetSimCore passes Me, an F1.
    ''' </summary>
    Public Sub New(N As String, D As Simulation_Package.F_Observe_Occupancy_Status)
        MyBase.New(D, N)
        ' The core and each of its fourteen ports receive their own studio identifier string at
        ' construction.
        Me.SetStudioId("fb0e4d73-d8d1-4c8a-9604-5b0654863ac1")
        
            ' Each port is created, tagged through a late-bound SetStudioId call on CObj, and then
            ' dropped here. It stays reachable through the core, where GetSimCore finds it by the
            ' same name.
            Call CObj(New OutputPort_d10out_Fillinglevel("d10out_Fillinglevel", Me, D)).SetStudioId("52ece497-9701-4d24-9bd8-1440381e390a")
            Call CObj(New InputPort_d14n_Monitoring_Time("d14n_Monitoring_Time", Me, D)).SetStudioId("c9900c0a-7928-4ab6-a580-b28065b23cc6")
            Call CObj(New OutputPort_d16out_Last_Wheel_Out("d16out_Last_Wheel_Out", Me, D)).SetStudioId("b5b069cc-3d44-4372-aea3-41dc5f853a7b")
            Call CObj(New InputPort_D26in_Con_Variant_A_is_used("D26in_Con_Variant_A_is_used", Me, D)).SetStudioId("a4c180ea-15a8-4a0b-ba3c-44b82856b042")
            Call CObj(New InputPort_D28in_Con_t_Delay_Of_Notification_Of_Availability("D28in_Con_t_Delay_Of_Notification_Of_Availability", Me, D)).SetStudioId("c7527e0b-a065-4340-81aa-a19660851bf3")
            Call CObj(New InputPort_D32in_Critical_Failure_TVPS("D32in_Critical_Failure_TVPS", Me, D)).SetStudioId("707e9fec-2b45-491d-b856-6eb5d49e0015")
            Call CObj(New InputPort_d51out_EST_EfeS_State("d51out_EST_EfeS_State", Me, D)).SetStudioId("8c2f0602-235b-4873-9620-6d62eef104e9")
            Call CObj(New OutputPort_d9out_Occupancy_Status("d9out_Occupancy_Status", Me, D)).SetStudioId("d372fa9b-7758-4a94-aef8-f8b1e9352cfd")
            Call CObj(New InputPort_p4in("p4in", Me, D)).SetStudioId("f68e63d2-11fa-4054-9a64-0e9c1a870861")
            Call CObj(New InputPort_p5in("p5in", Me, D)).SetStudioId("4d0f7d0e-4379-4663-a13a-d1aadd7504a2")
            Call CObj(New OutputPort_p86out("p86out", Me, D)).SetStudioId("8dceb2b1-62bb-4bb8-89b2-0f452065b852")
            Call CObj(New InputPort_T37in_Wheel_In("T37in_Wheel_In", Me, D)).SetStudioId("0558ef8d-53d1-4f59-b221-9497b251a0c9")
            Call CObj(New InputPort_T38in_Wheel_Out("T38in_Wheel_Out", Me, D)).SetStudioId("17fded20-175c-456a-8047-90bf2f8662ae")
            Call CObj(New InputPort_T39in_Undefined_Pattern("T39in_Undefined_Pattern", Me, D)).SetStudioId("b7c7a69d-49b6-4158-b84f-7fd31e742e5d")
           
    End Sub
End Class
End Namespace
