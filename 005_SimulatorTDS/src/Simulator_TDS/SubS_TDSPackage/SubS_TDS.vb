' Connects F1, a subclass of F_Observe_Occupancy_Status, to the SySimFWK simulation framework. On
' its first GetSimCore call, F1 creates a companion core named SubS_TDS.F1. The core's constructor
' builds the typed input and output ports. GetSimCore then looks each port up by name and copies
' it into the device's inherited port field. Bind connects the core's ports to ports on cores with
' other names. The core's start, advance and end events reach the device through WithEvents
' handlers, which attach only once GetSimCore has assigned SimCore.
Option Explicit On
Option Infer On

Imports System.ComponentModel
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage

    ''' <summary>
    ''' Framework core for F1. It owns F1's ports and wires them to other cores by name.
    ''' </summary>
    Public Class F1_F_Observe_Occupancy_Status_In_SubS_TDS
        Inherits SySimFWK.OSimDeviceCore

        ''' <summary>
        ''' Drops existing connections, then binds each listed port pair to every core the
        ''' simulation master returns for the given name. A name with no matching core binds
        ''' nothing, and a name with several matches binds each one. The first port name belongs to
        ''' this core and the second to the other core: for example, this core's output
        ''' d10out_Fillinglevel pairs with d10in_Fillinglevel on each core named SubS_TDS.F5. Each
        ''' call receives ErrList, so binding problems are collected there.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim OtherCore As OSimDeviceCore = Nothing

            ' Runs before any BindPort call, so every rebinding starts from the framework's
            ' unbound state.
            MyBase.UnBind()

            For Each OtherCore In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F5")
                MyBase.BindPort(OtherCore, "d10out_Fillinglevel", "d10in_Fillinglevel", ErrList)
            Next

            ' The same fill level output feeds a second target, a port named inp on cores named
            ' SubS_TDS.Fillinglevel.
            For Each OtherCore In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.Fillinglevel")
                MyBase.BindPort(OtherCore, "d10out_Fillinglevel", "inp", ErrList)
            Next

            For Each OtherCore In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F6")
                MyBase.BindPort(OtherCore, "d16out_Last_Wheel_Out", "d16in_Last_Wheel_Out", ErrList)
            Next

            For Each OtherCore In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F3")
                ' d9out_Occupancy_Status fans out to the same-named input on cores named F3, F4
                ' and F5, each bound in its own loop.
                MyBase.BindPort(OtherCore, "d9out_Occupancy_Status", "d9in_Occupancy_Status", ErrList)
            Next

            For Each OtherCore In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F4")
                MyBase.BindPort(OtherCore, "d9out_Occupancy_Status", "d9in_Occupancy_Status", ErrList)
            Next

            For Each OtherCore In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F5")
                MyBase.BindPort(OtherCore, "d9out_Occupancy_Status", "d9in_Occupancy_Status", ErrList)
            Next

            ' F5 is looked up a third time here. Each lookup binds one port pair, so an F5 core
            ' ends up with d10, d9 and p86 connections.
            For Each OtherCore In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F5")
                MyBase.BindPort(OtherCore, "p86out", "p86in", ErrList)
            Next

        End Sub


        ''' <summary>
        ''' MyBase.New takes the device first and the name second, the reverse of this constructor's
        ''' order. D is handed to port constructors typed As F1, so it must be an F1 at run time for
        ''' the implicit conversion to succeed. GetSimCore passes Me here.
        ''' </summary>
        Public Sub New(N As String, D As Simulation_Package.F_Observe_Occupancy_Status)
            MyBase.New(D, N)

            MyBase.SetStudioId("fb0e4d73-d8d1-4c8a-9604-5b0654863ac1")
            ' Port is Object, so each SetStudioId call is late-bound. The ports are not kept in
            ' fields here; GetSimCore later retrieves them from the core by these same name
            ' strings, so the names must match exactly.
            Dim Port As Object = Nothing
            Port = New OutputPort_d10out_Fillinglevel("d10out_Fillinglevel", Me, D)
            Port.SetStudioId("52ece497-9701-4d24-9bd8-1440381e390a")
            Port = New InputPort_d14n_Monitoring_Time("d14n_Monitoring_Time", Me, D)
            Port.SetStudioId("c9900c0a-7928-4ab6-a580-b28065b23cc6")
            Port = New OutputPort_d16out_Last_Wheel_Out("d16out_Last_Wheel_Out", Me, D)
            Port.SetStudioId("b5b069cc-3d44-4372-aea3-41dc5f853a7b")
            Port = New InputPort_D26in_Con_Variant_A_is_used("D26in_Con_Variant_A_is_used", Me, D)
            Port.SetStudioId("a4c180ea-15a8-4a0b-ba3c-44b82856b042")
            Port = New InputPort_D28in_Con_t_Delay_Of_Notification_Of_Availability("D28in_Con_t_Delay_Of_Notification_Of_Availability", Me, D)
            Port.SetStudioId("c7527e0b-a065-4340-81aa-a19660851bf3")
            Port = New InputPort_D32in_Critical_Failure_TVPS("D32in_Critical_Failure_TVPS", Me, D)
            Port.SetStudioId("707e9fec-2b45-491d-b856-6eb5d49e0015")
            Port = New InputPort_d51out_EST_EfeS_State("d51out_EST_EfeS_State", Me, D)
            Port.SetStudioId("8c2f0602-235b-4873-9620-6d62eef104e9")
            Port = New OutputPort_d9out_Occupancy_Status("d9out_Occupancy_Status", Me, D)
            Port.SetStudioId("d372fa9b-7758-4a94-aef8-f8b1e9352cfd")
            Port = New InputPort_p4in("p4in", Me, D)
            Port.SetStudioId("f68e63d2-11fa-4054-9a64-0e9c1a870861")
            Port = New InputPort_p5in("p5in", Me, D)
            Port.SetStudioId("4d0f7d0e-4379-4663-a13a-d1aadd7504a2")
            Port = New OutputPort_p86out("p86out", Me, D)
            Port.SetStudioId("8dceb2b1-62bb-4bb8-89b2-0f452065b852")
            Port = New InputPort_T37in_Wheel_In("T37in_Wheel_In", Me, D)
            Port.SetStudioId("0558ef8d-53d1-4f59-b221-9497b251a0c9")
            Port = New InputPort_T38in_Wheel_Out("T38in_Wheel_Out", Me, D)
            Port.SetStudioId("17fded20-175c-456a-8047-90bf2f8662ae")
            Port = New InputPort_T39in_Undefined_Pattern("T39in_Undefined_Pattern", Me, D)
            Port.SetStudioId("b7c7a69d-49b6-4158-b84f-7fd31e742e5d")
        End Sub

#Region "IO Port Class Definitions"

        ''' <summary>
        ''' Each nested class only fixes the value type of one port and passes the name, core and
        ''' owner through to the framework base class.
        ''' </summary>
        Public Class OutputPort_d10out_Fillinglevel
            Inherits SySimFWK.OOutputPort(Of Integer)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F1)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        Public Class InputPort_d14n_Monitoring_Time
            Inherits SySimFWK.OInputPort(Of Boolean)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F1)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        Public Class OutputPort_d16out_Last_Wheel_Out
            Inherits SySimFWK.OOutputPort(Of Boolean)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F1)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        Public Class InputPort_D26in_Con_Variant_A_is_used
            Inherits SySimFWK.OInputPort(Of Boolean)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F1)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        Public Class InputPort_D28in_Con_t_Delay_Of_Notification_Of_Availability
            Inherits SySimFWK.OInputPort(Of Integer)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F1)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        Public Class InputPort_D32in_Critical_Failure_TVPS
            Inherits SySimFWK.OInputPort(Of Boolean)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F1)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        ''' <summary>
        ''' Declared as an input despite the "out" in its name, and GetSimCore fetches it with
        ''' GetInPorts to match.
        ''' </summary>
        Public Class InputPort_d51out_EST_EfeS_State
            Inherits SySimFWK.OInputPort(Of String)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F1)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        Public Class OutputPort_d9out_Occupancy_Status
            Inherits SySimFWK.OOutputPort(Of String)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F1)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        ''' <summary>
        ''' Carries Perform_FC values. GetSimCore gives this port one allowed input signal id.
        ''' </summary>
        Public Class InputPort_p4in
            Inherits SySimFWK.OInputPort(Of Simulation_Package.Perform_FC)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F1)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        Public Class InputPort_p5in
            Inherits SySimFWK.OInputPort(Of Simulation_Package.Perform_DRFC)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F1)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        Public Class OutputPort_p86out
            Inherits SySimFWK.OOutputPort(Of Simulation_Package.Report_Change_Trigger)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F1)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        Public Class InputPort_T37in_Wheel_In
            Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F1)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        Public Class InputPort_T38in_Wheel_Out
            Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F1)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        Public Class InputPort_T39in_Undefined_Pattern
            Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F1)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

#End Region

    End Class

    ''' <summary>
    ''' Device class exposed in the designer toolbox. It adds the framework core and the event hooks
    ''' on top of the inherited SM methods.
    ''' </summary>
    <ToolboxItem(True)> Public Class F1
        Inherits Simulation_Package.F_Observe_Occupancy_Status
        Implements OISimDevice

#Region "Core Interfaces"


        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String = "F1:F_Observe_Occupancy_Status" Implements OISimDevice.SySimTooltip

        ''' <summary>
        ''' WithEvents lets the Handles clauses below attach to this core. They attach only when
        ''' GetSimCore assigns it, so no events arrive before that first call.
        ''' </summary>
        Protected WithEvents SimCore As OSimDeviceCore

        Private LastScanTime As TimeSpan

        ''' <summary>
        ''' Creates the core lazily on the first call and returns the same instance on every later
        ''' call. Other cores find this one through the name SubS_TDS.F1 when they call
        ''' GetAllSimCoreNamed during Bind.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then

                SimCore = New F1_F_Observe_Occupancy_Status_In_SubS_TDS("SubS_TDS.F1", Me)

                ' Walks up from the direct base type and sets any instance property called
                ' SimCore, of any visibility and any letter case, to the new core so base-class
                ' code shares it. DeclaredOnly is not passed, so an inherited property is found
                ' again at each level and set again with the same value.
                Dim T = Me.GetType
                Dim BT = T.BaseType
                Do Until BT Is Nothing
                    Dim Prp = BT.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                    If Not Prp Is Nothing Then
                        Prp.SetValue(Me, SimCore, Nothing)
                    End If
                    BT = BT.BaseType
                Loop

                ' Copies each port from the core into the device's inherited field of the same
                ' name. GetOutPorts or GetInPorts is used to match the direction the core
                ' constructor gave that port.
                Me.d10out_Fillinglevel = Me.SimCore.GetOutPorts("d10out_Fillinglevel")

                Me.d14n_Monitoring_Time = Me.SimCore.GetInPorts("d14n_Monitoring_Time")

                Me.d16out_Last_Wheel_Out = Me.SimCore.GetOutPorts("d16out_Last_Wheel_Out")

                Me.D26in_Con_Variant_A_is_used = Me.SimCore.GetInPorts("D26in_Con_Variant_A_is_used")

                Me.D28in_Con_t_Delay_Of_Notification_Of_Availability = Me.SimCore.GetInPorts("D28in_Con_t_Delay_Of_Notification_Of_Availability")

                Me.D32in_Critical_Failure_TVPS = Me.SimCore.GetInPorts("D32in_Critical_Failure_TVPS")

                Me.d51out_EST_EfeS_State = Me.SimCore.GetInPorts("d51out_EST_EfeS_State")

                Me.d9out_Occupancy_Status = Me.SimCore.GetOutPorts("d9out_Occupancy_Status")

                Me.p4in = Me.SimCore.GetInPorts("p4in")
                ' Registers one allowed input signal id on p4in, and likewise on p5in below. No
                ' other port in this class gets one.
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


        ''' <summary>
        ''' Each framework time advance queues one step at Tm with a new default Duration.
        ''' </summary>
        Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
            Me.SMQueueStep(Tm, New SMSupport.Duration())
        End Sub

        ''' <summary>
        ''' Calls SMGInitialize(False) when a run starts; SMGTerminate below runs when it ends.
        ''' </summary>
        Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            Me.SMGInitialize(False)
        End Sub

        Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            Me.SMGTerminate()
        End Sub

#End Region

    End Class
End Namespace
