' Defines the simulation cores for F3 and F4 and the simulation half of F3's visual component.
' Each core's constructor creates typed, named input and output ports on itself and tags the core
' and each port with a studio id. Its Bind override then links its output ports to input ports on
' other cores, which it finds by name through the sim master. F3.GetSimCore builds its core once,
' pushes it into every base type's SimCore property, and caches each port by the name it was
' created under. Once the core is assigned, its start, advance and end events drive F3's state
' machine.
Option Explicit On

Imports System.ComponentModel
Imports SySimFWK
Imports SMSupport

Namespace Simulator_TDS.SubS_TDSPackage

    Public Class F3_F_Handle_Commands_In_SubS_TDS
        Inherits OSimDeviceCore

        ''' <summary>
        ''' Each nested port class adds nothing but a constructor that forwards name, core and owner
        ''' to the base port. Its generic argument fixes the value type the port carries, here
        ''' Boolean. That type is why the class exists.
        ''' </summary>
        Public Class InputPort_d13in_Able_To_Be_Forced_To_Clear
            Inherits OInputPort(Of Boolean)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_d14in_Monitoring_Time
            Inherits OInputPort(Of Boolean)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_d18in_Perform_FC_P_Or_FC_P_A
            Inherits OInputPort(Of Boolean)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' This input port and d9in carry String values, unlike the Boolean condition ports around
        ''' them.
        ''' </summary>
        Public Class InputPort_d19in_Process_State
            Inherits OInputPort(Of String)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_D20in_Con_Use_FC_C
            Inherits OInputPort(Of Boolean)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_D21in_Con_Use_FC_U
            Inherits OInputPort(Of Boolean)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_D22in_Con_Use_FC_P
            Inherits OInputPort(Of Boolean)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_D23in_Con_Use_FC_P_A
            Inherits OInputPort(Of Boolean)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_D24in_Con_Use_DRFC
            Inherits OInputPort(Of Boolean)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_D25in_Con_Use_UFL
            Inherits OInputPort(Of Boolean)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_d9in_Occupancy_Status
            Inherits OInputPort(Of String)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' The output ports carry typed signal objects from Simulation_Package rather than plain
        ''' values. Bind links each of them to an input port with the matching "in" name on another
        ''' core.
        ''' </summary>
        Public Class OutputPort_p4out
            Inherits OOutputPort(Of Simulation_Package.Perform_FC)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_p5out
            Inherits OOutputPort(Of Simulation_Package.Perform_DRFC)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_p6out
            Inherits OOutputPort(Of Simulation_Package.Perform_UFL)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_p71out
            Inherits OOutputPort(Of Simulation_Package.Request_Command_Rejected_Maintainer)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_p7out
            Inherits OOutputPort(Of Simulation_Package.Request_Command_Rejected_ILS)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_p86out
            Inherits OOutputPort(Of Simulation_Package.Report_Change_Trigger)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_p8out
            Inherits OOutputPort(Of Simulation_Package.Perform_FC_P_Or_FC_P_A)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' p90in is the only input carrying a signal type rather than a plain value. GetSimCore
        ''' restricts it to a fixed list of allowed signal ids.
        ''' </summary>
        Public Class InputPort_p90in
            Inherits OInputPort(Of Simulation_Package.Request_Commands)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' D is the F_Handle_Commands component this core simulates. It is passed as PortOwner to
        ''' every port, while the core itself is named N, which GetSimCore passes as "SubS_TDS.F3".
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal D As Simulation_Package.F_Handle_Commands)
            MyBase.New(D, N)
            ' The core and each port get a fixed studio id. They are opaque identifiers and must
            ' not be edited separately from whatever assigned them.
            SetStudioId("a30660d5-0631-4a08-9347-0f209ec88e85")
            ' The new port is never stored here. GetSimCore later fetches it from this core by the
            ' same string, so the base port constructor given Me is what makes it reachable. The
            ' string in each line must stay identical to the one looked up there.
            Call New InputPort_d13in_Able_To_Be_Forced_To_Clear("d13in_Able_To_Be_Forced_To_Clear", Me, D).SetStudioId("fdace818-ecd0-4409-877e-15ab046901b8")
            Call New InputPort_d14in_Monitoring_Time("d14in_Monitoring_Time", Me, D).SetStudioId("0d710f32-53d2-4ffb-bc1a-91001d337d99")
            Call New InputPort_d18in_Perform_FC_P_Or_FC_P_A("d18in_Perform_FC_P_Or_FC_P_A", Me, D).SetStudioId("f8d91d11-d14d-4067-9eb1-e8a3473019a8")
            Call New InputPort_d19in_Process_State("d19in_Process_State", Me, D).SetStudioId("f9988440-cf07-4c35-9f56-a3ba49f44329")
            Call New InputPort_D20in_Con_Use_FC_C("D20in_Con_Use_FC_C", Me, D).SetStudioId("211db2e8-22ab-433b-be7b-fdb0f144e1f1")
            Call New InputPort_D21in_Con_Use_FC_U("D21in_Con_Use_FC_U", Me, D).SetStudioId("706f4b34-1471-4ca3-b0be-be358c3c73f3")
            Call New InputPort_D22in_Con_Use_FC_P("D22in_Con_Use_FC_P", Me, D).SetStudioId("d10afcf9-33c9-4d8c-8b16-90cfe754eda7")
            Call New InputPort_D23in_Con_Use_FC_P_A("D23in_Con_Use_FC_P_A", Me, D).SetStudioId("c16a66c2-446e-4159-af98-e9db9aa253d5")
            Call New InputPort_D24in_Con_Use_DRFC("D24in_Con_Use_DRFC", Me, D).SetStudioId("addee79b-e047-45fe-a2a3-d24afa23d2c7")
            Call New InputPort_D25in_Con_Use_UFL("D25in_Con_Use_UFL", Me, D).SetStudioId("ab791e59-cdf2-4bc2-a780-f75ac050c134")
            Call New InputPort_d9in_Occupancy_Status("d9in_Occupancy_Status", Me, D).SetStudioId("70ba4d81-f187-4ffd-9cb8-919021a822af")
            ' From here on the ports are outputs. Only these seven are linked in Bind below; this
            ' core does not bind its inputs. F4's Bind, for example, connects into d13in on the
            ' core named "SubS_TDS.F3".
            Call New OutputPort_p4out("p4out", Me, D).SetStudioId("34a0b81c-b706-4344-8383-7b72ab96ee0d")
            Call New OutputPort_p5out("p5out", Me, D).SetStudioId("51788f11-5a81-4d92-8cfa-fc1056d336bc")
            Call New OutputPort_p6out("p6out", Me, D).SetStudioId("8e72e8ad-d0bd-41c3-aaeb-d9ebc0dfba15")
            Call New OutputPort_p71out("p71out", Me, D).SetStudioId("91e9b4b1-d427-4e0a-956c-928aac657245")
            Call New OutputPort_p7out("p7out", Me, D).SetStudioId("cc6fd0ed-d2f7-49b8-8b71-e9f1ae791cfd")
            Call New OutputPort_p86out("p86out", Me, D).SetStudioId("cbf8fba0-5d05-438d-a5fe-a3be2c927cb8")
            Call New OutputPort_p8out("p8out", Me, D).SetStudioId("e7b8741a-91b4-48f6-9a46-d77cd6182210")
            Call New InputPort_p90in("p90in", Me, D).SetStudioId("bc142e51-ffb4-4048-ad30-fc7ead7d797d")
        End Sub

        ''' <summary>
        ''' UnBind runs before any BindPort call, so every Bind starts again from the base class's
        ''' unbound state. Each loop looks cores up by name and binds to every match. No match means
        ''' that output stays unlinked, and several instances with the name all get linked. ErrList
        ''' is handed to every BindPort call.
        ''' </summary>
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim SimCore As OSimDeviceCore = Nothing
            MyBase.UnBind()
            ' p4out and p5out both go to cores named "SubS_TDS.F1". The same lookup is repeated
            ' for each port rather than shared.
            For Each SimCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1")
                Call BindPort(SimCore, "p4out", "p4in", ErrList)
            Next
            For Each SimCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1")
                Call BindPort(SimCore, "p5out", "p5in", ErrList)
            Next
            ' p6out, p7out and p86out all target "SubS_TDS.F5". p71out goes to "SubS_TDS.F9" and
            ' p8out to "SubS_TDS.F7".
            For Each SimCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F5")
                Call BindPort(SimCore, "p6out", "p6in", ErrList)
            Next
            For Each SimCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F9")
                Call BindPort(SimCore, "p71out", "p71in", ErrList)
            Next
            For Each SimCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F5")
                Call BindPort(SimCore, "p7out", "p7in", ErrList)
            Next
            For Each SimCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F5")
                Call BindPort(SimCore, "p86out", "p86in", ErrList)
            Next
            For Each SimCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F7")
                Call BindPort(SimCore, "p8out", "p8in", ErrList)
            Next
        End Sub

    End Class

    ''' <summary>
    ''' The Visual Component for F3
    ''' </summary>
    <ToolboxItem(True)> _
    Partial Public Class F3
        Inherits Simulation_Package.F_Handle_Commands
        Implements OISimDevice

        ''' <summary>
        ''' Handles on SimCore means these handlers are attached only once the WithEvents SimCore
        ''' field is assigned. That happens in GetSimCore, so no advance, start or end event reaches
        ''' F3 before GetSimCore has run.
        ''' </summary>
        Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
            ' Each time the simulator advances to time Tm, one state-machine step is queued at Tm,
            ' with a freshly constructed Duration.
            SMQueueStep(Tm, New Duration)
        End Sub

        Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            ' At simulation start the state machine is initialized, with False as its argument.
            ' This must happen before any step queued by OnAdvanceTo is processed.
            Call SMGInitialize(False)
        End Sub

        Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            Call SMGTerminate()
        End Sub

        ''' <summary>
        ''' This is the default tooltip text, shown under the "SySim" category in the designer's
        ''' property grid. It can be changed through SySimTooltip.
        ''' </summary>
        Dim _SySimTooltip As String = "F3:F_Handle_Commands"

        <Category("SySim"), Description("Control Tooltip")> _
        Public Property SySimTooltip() As String
            Get
                Return _SySimTooltip
            End Get
            Set(ByVal Value As String)
                _SySimTooltip = Value
            End Set
        End Property

        ''' <summary>
        ''' The core is created lazily on the first call; later calls return the cached instance
        ''' untouched. All wiring below runs only once per component.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New F3_F_Handle_Commands_In_SubS_TDS("SubS_TDS.F3", Me)

                'force the SimCore assignment all the way up the inheritance chain.
                Dim T As System.Type = Me.GetType().BaseType()
                While Not T Is Nothing
                    Dim PI As System.Reflection.PropertyInfo = T.GetProperty("SimCore", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.IgnoreCase)
                    If Not PI Is Nothing Then
                        Call PI.SetValue(Me, SimCore, Nothing)
                    End If

                    T = T.BaseType
                End While

                ' These fields are filled by name from the core's registries. The strings must
                ' match the names given to the port constructors in
                ' F3_F_Handle_Commands_In_SubS_TDS. Until this block has run, the fields are not
                ' set from the core.
                d13in_Able_To_Be_Forced_To_Clear = SimCore.GetInPorts("d13in_Able_To_Be_Forced_To_Clear")
                d14in_Monitoring_Time = SimCore.GetInPorts("d14in_Monitoring_Time")
                d18in_Perform_FC_P_Or_FC_P_A = SimCore.GetInPorts("d18in_Perform_FC_P_Or_FC_P_A")
                d19in_Process_State = SimCore.GetInPorts("d19in_Process_State")
                D20in_Con_Use_FC_C = SimCore.GetInPorts("D20in_Con_Use_FC_C")
                D21in_Con_Use_FC_U = SimCore.GetInPorts("D21in_Con_Use_FC_U")
                D22in_Con_Use_FC_P = SimCore.GetInPorts("D22in_Con_Use_FC_P")
                D23in_Con_Use_FC_P_A = SimCore.GetInPorts("D23in_Con_Use_FC_P_A")
                D24in_Con_Use_DRFC = SimCore.GetInPorts("D24in_Con_Use_DRFC")
                D25in_Con_Use_UFL = SimCore.GetInPorts("D25in_Con_Use_UFL")
                d9in_Occupancy_Status = SimCore.GetInPorts("d9in_Occupancy_Status")
                p4out = SimCore.GetOutPorts("p4out")
                p5out = SimCore.GetOutPorts("p5out")
                p6out = SimCore.GetOutPorts("p6out")
                p71out = SimCore.GetOutPorts("p71out")
                p7out = SimCore.GetOutPorts("p7out")
                p86out = SimCore.GetOutPorts("p86out")
                p8out = SimCore.GetOutPorts("p8out")
                ' p90in is fetched last, after the output ports, and then given nine allowed input
                ' signal ids.
                p90in = SimCore.GetInPorts("p90in")
                ' Each call adds one allowed signal id to p90in. Adding, removing or changing an
                ' entry changes which signals the port is set up to allow.
                p90in.AddAllowedInputSignal("f9025b6c-0897-4701-b29a-7ffecef1b11a")
                p90in.AddAllowedInputSignal("bd99b808-2934-45ee-965e-1395f2d775d4")
                p90in.AddAllowedInputSignal("e8be8c50-7622-40d2-b8cc-952e7ef8a554")
                p90in.AddAllowedInputSignal("edba05d0-23de-45e4-b4e1-12b3bab2f106")
                p90in.AddAllowedInputSignal("a48b8729-1089-40dd-8f88-f208e1ce434b")
                p90in.AddAllowedInputSignal("f416e4f1-dbf6-4e18-8127-b4d631cb7bf6")
                p90in.AddAllowedInputSignal("28425986-558e-4066-af61-967104bc8a9e")
                p90in.AddAllowedInputSignal("7d24c433-807d-47b6-94f9-c38b778c319d")
                p90in.AddAllowedInputSignal("23330e0e-50ce-458e-93f3-b9c56d5cd8b1")

            End If
            Return SimCore
        End Function
    End Class

    ''' <summary>
    ''' This is the simulation core for the F_Observe_Ability_to_be_Forced_to_clear component. It
    ''' has one output port and six inputs, and it follows the same construct-then-Bind pattern as
    ''' the F3 core.
    ''' </summary>
    Public Class F4_F_Observe_Ability_to_be_Forced_to_clear_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Class OutputPort_d13out_Able_To_Be_Forced_To_Clear
            Inherits OOutputPort(Of Boolean)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F4)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_d14n_Monitoring_Time
            Inherits OInputPort(Of Boolean)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F4)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_d18in_Perform_FC_P_Or_FC_P_A
            Inherits OInputPort(Of Boolean)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F4)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_D26in_Con_Variant_A_is_used
            Inherits OInputPort(Of Boolean)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F4)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_D32in_Critical_Failure_TVPS
            Inherits OInputPort(Of Boolean)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F4)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' The name says "out", but this is an input port carrying String values. The name is what
        ''' other code must use to find it, so it stays as written.
        ''' </summary>
        Public Class InputPort_d51out_EST_EfeS_State
            Inherits OInputPort(Of String)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F4)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_d9in_Occupancy_Status
            Inherits OInputPort(Of String)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F4)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Sub New(ByVal N As String, ByVal D As Simulation_Package.F_Observe_Ability_to_be_Forced_to_clear)
            MyBase.New(D, N)
            SetStudioId("e4a1ea97-1af8-4331-95a3-c124bd90ee3d")
            ' d13out is this core's only output port. It is also the only port this core's Bind
            ' links.
            Call New OutputPort_d13out_Able_To_Be_Forced_To_Clear("d13out_Able_To_Be_Forced_To_Clear", Me, D).SetStudioId("947df1d3-ffb2-4831-b9e9-d6593f3be172")
            ' The input is named d14n_Monitoring_Time, without the "i", while the F3 core's
            ' equivalent is d14in_Monitoring_Time. Any lookup or binding must use this exact
            ' spelling.
            Call New InputPort_d14n_Monitoring_Time("d14n_Monitoring_Time", Me, D).SetStudioId("59346dcd-44da-44e0-8631-528472926441")
            Call New InputPort_d18in_Perform_FC_P_Or_FC_P_A("d18in_Perform_FC_P_Or_FC_P_A", Me, D).SetStudioId("a3257468-8218-4e9a-a9fc-519e85350d26")
            Call New InputPort_D26in_Con_Variant_A_is_used("D26in_Con_Variant_A_is_used", Me, D).SetStudioId("b7ab50a7-d8f5-4c36-b0bd-a3c7df47e865")
            Call New InputPort_D32in_Critical_Failure_TVPS("D32in_Critical_Failure_TVPS", Me, D).SetStudioId("7ab15bac-2a1b-47ef-95ad-a62170fdf68d")
            Call New InputPort_d51out_EST_EfeS_State("d51out_EST_EfeS_State", Me, D).SetStudioId("4921780d-209f-4b9c-b233-d6e9b901a208")
            Call New InputPort_d9in_Occupancy_Status("d9in_Occupancy_Status", Me, D).SetStudioId("880137f3-b33a-47c5-8258-16c623f0c91e")
        End Sub

        ''' <summary>
        ''' The single d13out port is bound twice: to d13in on every core named "SubS_TDS.F3" and to
        ''' d13in on every core named "SubS_TDS.F5". Both targets use the same input name, so one
        ''' output value feeds both.
        ''' </summary>
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim SimCore As OSimDeviceCore = Nothing
            MyBase.UnBind()
            For Each SimCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F3")
                Call BindPort(SimCore, "d13out_Able_To_Be_Forced_To_Clear", "d13in_Able_To_Be_Forced_To_Clear", ErrList)
            Next
            For Each SimCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F5")
                Call BindPort(SimCore, "d13out_Able_To_Be_Forced_To_Clear", "d13in_Able_To_Be_Forced_To_Clear", ErrList)
            Next
        End Sub

    End Class

End Namespace
