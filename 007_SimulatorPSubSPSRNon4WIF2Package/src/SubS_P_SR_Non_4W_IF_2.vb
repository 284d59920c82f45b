' Connects simulation devices to the SySimFWK framework. Each device class builds its core object
' lazily on the first GetSimCore call and uses reflection to push that core into any SimCore
' property on its base types. It then looks up its typed ports on the core by name and stores them
' in inherited members. Each core class registers named ports, tagged with studio IDs, in its
' constructor, and in Bind it connects selected output ports to the "inp" port of every core with
' a given qualified name. Core events then drive the inherited state machine: start initializes,
' advance queues a step, end terminates.
Option Strict Off
Option Explicit On
Imports SySimFWK
Imports SMSupport
Imports Simulation_Package

''' <summary>
''' ToolboxItem(True) lets the component designer offer this class in the toolbox; the same pattern
''' repeats for Block_2_1_PM_1_Crucial below.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class Block7_2
    Inherits Simulation_Package.S_SCI_P_Recieve
    Implements OISimDevice

#Region "Standard SimDevice Ctors"

    ''' <summary>
    ''' WithEvents makes the Handles clauses below follow whatever object is stored here, so
    ''' OnAdvanceTo, OnSimulationStart and OnSimulationEnd receive nothing until GetSimCore assigns
    ''' a core.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

    Private LastScanTime As System.TimeSpan
    ''' <summary>
    ''' Deliberately empty: the core is not built here but on the first GetSimCore call, so a
    ''' designer-created instance carries no framework state.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Designer metadata only: the tooltip text is grouped under the "SySim" category and has no
    ''' effect on simulation behaviour.
    ''' </summary>
    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "Block7_2:S_SCI_P_Recieve"
    ''' <summary>
    ''' Idempotent: after the first call the cached core is returned, so the reflection walk and
    ''' port lookups run once per instance.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore IsNot Nothing Then Return SimCore
        ' The qualified name follows the "SubS_P_SR_Non_4W_IF_2.<block>" form that Bind methods
        ' match with GetAllSimCoreNamed, so renaming it breaks any binding that targets this
        ' device.
        SimCore = New Block7_2_S_SCI_P_Recieve_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Block7_2", Me)
        ' The walk starts at the base type because this class's own SimCore is already set. Each
        ' ancestor that exposes a SimCore property, public or not, in any letter case, is given
        ' the same core, so base-class code reads one shared object.
        Dim T As System.Type = Me.GetType().BaseType()
        While T IsNot Nothing
            Dim PInfo = T.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public)
            ' The Nothing argument means a non-indexed property; a type with no matching property
            ' is skipped and the walk continues upward until BaseType returns Nothing.
            If PInfo IsNot Nothing Then PInfo.SetValue(Me, SimCore, Nothing)
            T = T.BaseType()
        End While

        ' Port names must match those registered by the core's constructor, and the generic value
        ' type in each CType must match the port's declared type or the cast fails.
        d50in_PDI_Connection_State = CType(SimCore.GetInPorts("d50in_PDI_Connection_State"), OInputPort(Of String))
        d5out_Point_Position = CType(SimCore.GetOutPorts("d5out_Point_Position"), OOutputPort(Of String))
        d8out_Ability_To_Move = CType(SimCore.GetOutPorts("d8out_Ability_To_Move"), OOutputPort(Of String))
        P9in = CType(SimCore.GetInPorts("P9in"), OInputPort(Of SCI_P_2))
        ' Adds three identifiers to P9in's allowed-signal list; they must stay in step with the
        ' signal definitions they name.
        P9in.AddAllowedInputSignal("27c171fe-43d8-4daa-a90f-227432d733ab")
        P9in.AddAllowedInputSignal("1f1b661e-1c9a-40c5-a7a3-4a1656382d30")
        P9in.AddAllowedInputSignal("ff4fd851-2588-468e-af3a-f65c9f4b695f")
        t4out_Point_Position = CType(SimCore.GetOutPorts("t4out_Point_Position"), OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut))
        t6out_Movement_Failed = CType(SimCore.GetOutPorts("t6out_Movement_Failed"), OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut))
        t7out_Ability_To_Move = CType(SimCore.GetOutPorts("t7out_Ability_To_Move"), OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut))
        Return SimCore
    End Function

#End Region
#Region "Standard Events"

    ''' <summary>
    ''' Each advance creates a fresh Duration and hands it with the target time Tm to SMQueueStep,
    ''' so no duration state carries over between advances.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
        Dim Dur As New SMSupport.Duration
        SMQueueStep(Tm, Dur)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        ' Runs once when the framework starts the simulation, before any OnAdvanceTo, so the state
        ' machine is initialized before steps are queued.
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        ' Paired with the SMGInitialize call above; runs when the core raises OnSimulationEnd.
        SMGTerminate()
    End Sub
#End Region

End Class



''' <summary>
''' Framework core for Block_2_1_PM_1_Crucial: it owns the port objects that the device fetches by
''' name in GetSimCore and binds three of its outputs to named receiver cores.
''' </summary>
Public Class Block_2_1_PM_1_Crucial_F_Control_Non4W_PM_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

    ''' <summary>
    ''' UnBind runs first so that calling Bind again rebuilds the connections instead of adding to
    ''' them. Each loop binds one output port to every core with the given name: no match leaves
    ''' that port unconnected, and several matches fan the same output out to all of them.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        MyBase.UnBind()
        For Each DestCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Stop_PM1")
            ' Passes this core's d34out_Drive_Stop, the destination's "inp" and ErrList to
            ' BindPort; D38out_Move_Right and D39out_Move_Left follow the same pattern below.
            MyBase.BindPort(DestCore, "d34out_Drive_Stop", "inp", ErrList)
        Next
        For Each DestCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_Bl2_1_d22")
            MyBase.BindPort(DestCore, "D38out_Move_Right", "inp", ErrList)
        Next
        For Each DestCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_Bl2_1_d21")
            MyBase.BindPort(DestCore, "D39out_Move_Left", "inp", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' D is declared as F_Control_Non4W_PM, but each port casts it to Block_2_1_PM_1_Crucial, so
    ''' passing any other subclass throws InvalidCastException at the first port.
    ''' </summary>
    Public Sub New(N As String, D As Simulation_Package.F_Control_Non4W_PM)
        MyBase.New(CType(D, OISimDevice), N)
        MyBase.SetStudioId("2ca41bbf-920c-4b38-ada0-8ab7a7f32411")
        ' P is typed Object, so the SetStudioId calls resolve by late binding, which Option Strict
        ' Off permits; P only holds each new port long enough to tag it.
        Dim P As Object = New InputPort_d12in_Required_PM_Position("d12in_Required_PM_Position", Me, CType(D, Block_2_1_PM_1_Crucial))
        P.SetStudioId("69d8d9bc-7895-40bf-be2b-7f50cbeb814b")
        P = New OutputPort_d34out_Drive_Stop("d34out_Drive_Stop", Me, CType(D, Block_2_1_PM_1_Crucial))
        P.SetStudioId("b643c5d3-8142-4dd1-9fde-0e729f86c4ae")
        P = New InputPort_D35in_PM_Position("D35in_PM_Position", Me, CType(D, Block_2_1_PM_1_Crucial))
        P.SetStudioId("6f12575a-5472-4ca7-9809-6234998e7ec0")
        P = New InputPort_D36in_Con_Drive_Capability("D36in_Con_Drive_Capability", Me, CType(D, Block_2_1_PM_1_Crucial))
        P.SetStudioId("59c962be-2280-4ac7-8cd7-85457756a5c0")
        P = New InputPort_D37in_Con_Common_Drive("D37in_Con_Common_Drive", Me, CType(D, Block_2_1_PM_1_Crucial))
        P.SetStudioId("44128cd3-3105-49c5-9603-d7c3052149fc")
        P = New OutputPort_D38out_Move_Right("D38out_Move_Right", Me, CType(D, Block_2_1_PM_1_Crucial))
        P.SetStudioId("9711f265-7a0d-4130-a73e-2d66aa6a4cf5")
        P = New OutputPort_D39out_Move_Left("D39out_Move_Left", Me, CType(D, Block_2_1_PM_1_Crucial))
        P.SetStudioId("7c8caa34-4fd2-4a20-89f9-4763cbe12a87")
        P = New InputPort_D40in_Con_Active("D40in_Con_Active", Me, CType(D, Block_2_1_PM_1_Crucial))
        P.SetStudioId("92e760a8-de61-4917-a791-d9725b797825")
        P = New InputPort_d51in_EST_EfeS_State("d51in_EST_EfeS_State", Me, CType(D, Block_2_1_PM_1_Crucial))
        P.SetStudioId("08bd675c-228c-4e49-999e-52de484c2c9f")
    End Sub

    ''' <summary>
    ''' Each nested port class fixes the value type and requires a Block_2_1_PM_1_Crucial owner; the
    ''' constructor only forwards to the framework base. The value types String and Boolean must
    ''' agree with the casts in Block_2_1_PM_1_Crucial.GetSimCore.
    ''' </summary>
    Public Class InputPort_d12in_Required_PM_Position
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Block_2_1_PM_1_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' Output port of Boolean; Bind connects it to the "inp" port of every core named
    ''' "SubS_P_SR_Non_4W_IF_2.Stop_PM1".
    ''' </summary>
    Public Class OutputPort_d34out_Drive_Stop
        Inherits SySimFWK.OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Block_2_1_PM_1_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D35in_PM_Position
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Block_2_1_PM_1_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D36in_Con_Drive_Capability
        Inherits SySimFWK.OInputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Block_2_1_PM_1_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D37in_Con_Common_Drive
        Inherits SySimFWK.OInputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Block_2_1_PM_1_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' Bound in Bind to cores named "SubS_P_SR_Non_4W_IF_2.Out_Bl2_1_d22", while the Move_Left port
    ''' below goes to "Out_Bl2_1_d21".
    ''' </summary>
    Public Class OutputPort_D38out_Move_Right
        Inherits SySimFWK.OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Block_2_1_PM_1_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_D39out_Move_Left
        Inherits SySimFWK.OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Block_2_1_PM_1_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D40in_Con_Active
        Inherits SySimFWK.OInputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Block_2_1_PM_1_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d51in_EST_EfeS_State
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Block_2_1_PM_1_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class


''' <summary>
''' Device class whose core is the
''' Block_2_1_PM_1_Crucial_F_Control_Non4W_PM_In_SubS_P_SR_Non_4W_IF_2 above; apart from names and
''' port list it repeats the Block7_2 lifecycle.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class Block_2_1_PM_1_Crucial
    Inherits Simulation_Package.F_Control_Non4W_PM
    Implements OISimDevice

#Region "Standard SimDevice Ctors"

    ''' <summary>
    ''' Same role as in Block7_2: Handles clauses below stay inactive until GetSimCore stores a core
    ''' here.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

    Private LastScanTime As System.TimeSpan
    Public Sub New()
    End Sub

    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "Block_2_1_PM_1_Crucial:F_Control_Non4W_PM"
    ''' <summary>
    ''' The first call builds the core and the port references; later calls return the cached core
    ''' unchanged.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore IsNot Nothing Then Return SimCore
        ' The constructor of the core called here registers all nine ports this method looks up,
        ' so the lookups below depend on it having run.
        SimCore = New Block_2_1_PM_1_Crucial_F_Control_Non4W_PM_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Block_2_1_PM_1_Crucial", Me)
        Dim T As System.Type = Me.GetType().BaseType()
        While T IsNot Nothing
            Dim PInfo = T.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public)
            If PInfo IsNot Nothing Then PInfo.SetValue(Me, SimCore, Nothing)
            T = T.BaseType()
        End While

        ' Nine lookups that must stay aligned with the nine ports registered in the core
        ' constructor, by name and by value type (String or Boolean).
        d12in_Required_PM_Position = CType(SimCore.GetInPorts("d12in_Required_PM_Position"), OInputPort(Of String))
        d34out_Drive_Stop = CType(SimCore.GetOutPorts("d34out_Drive_Stop"), OOutputPort(Of Boolean))
        D35in_PM_Position = CType(SimCore.GetInPorts("D35in_PM_Position"), OInputPort(Of String))
        D36in_Con_Drive_Capability = CType(SimCore.GetInPorts("D36in_Con_Drive_Capability"), OInputPort(Of Boolean))
        D37in_Con_Common_Drive = CType(SimCore.GetInPorts("D37in_Con_Common_Drive"), OInputPort(Of Boolean))
        D38out_Move_Right = CType(SimCore.GetOutPorts("D38out_Move_Right"), OOutputPort(Of Boolean))
        D39out_Move_Left = CType(SimCore.GetOutPorts("D39out_Move_Left"), OOutputPort(Of Boolean))
        D40in_Con_Active = CType(SimCore.GetInPorts("D40in_Con_Active"), OInputPort(Of Boolean))
        d51in_EST_EfeS_State = CType(SimCore.GetInPorts("d51in_EST_EfeS_State"), OInputPort(Of String))
        Return SimCore
    End Function

#End Region
#Region "Standard Events"

    ''' <summary>
    ''' Same stepping as Block7_2: a fresh Duration per advance, queued with the target time.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
        Dim Dur As New SMSupport.Duration
        SMQueueStep(Tm, Dur)
    End Sub

    ''' <summary>
    ''' Initializes the inherited state machine at simulation start, before any advance arrives.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
#End Region

End Class


''' <summary>
''' Mirrors the Block_2_1 core with its own studio IDs. It binds the same three outputs to cores
''' named "Stop_PM1n", "Out_Bl2_2_d22" and "Out_Bl2_2_d21", so each block drives a separate set of
''' receivers.
''' </summary>
Public Class Block_2_2_PM_1n_Crucial_F_Control_Non4W_PM_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

    ''' <summary>
    ''' As in the Block_2_1 core, the earlier bindings are cleared before each output is bound to
    ''' every matching core; zero matches leave the output unbound.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        MyBase.UnBind()
        For Each DestCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Stop_PM1n")
            MyBase.BindPort(DestCore, "d34out_Drive_Stop", "inp", ErrList)
        Next
        For Each DestCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_Bl2_2_d22")
            MyBase.BindPort(DestCore, "D38out_Move_Right", "inp", ErrList)
        Next
        For Each DestCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_Bl2_2_d21")
            MyBase.BindPort(DestCore, "D39out_Move_Left", "inp", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' Each port casts D to Block_2_2_PM_1n_Crucial, so the device passed in must be that type even
    ''' though the parameter accepts any F_Control_Non4W_PM.
    ''' </summary>
    Public Sub New(N As String, D As Simulation_Package.F_Control_Non4W_PM)
        MyBase.New(CType(D, OISimDevice), N)
        MyBase.SetStudioId("efca0e0a-6a04-4089-882d-b13ede5181c4")
        ' Ports are created and tagged in the same order and with the same names as in the
        ' Block_2_1 core; only the owner type and studio IDs differ.
        Dim P As Object = New InputPort_d12in_Required_PM_Position("d12in_Required_PM_Position", Me, CType(D, Block_2_2_PM_1n_Crucial))
        P.SetStudioId("a9fb301f-5c21-4ff3-9bd4-7ecffbeb8e65")
        P = New OutputPort_d34out_Drive_Stop("d34out_Drive_Stop", Me, CType(D, Block_2_2_PM_1n_Crucial))
        P.SetStudioId("29705c77-575c-4a0e-936c-b49f131c7a81")
        P = New InputPort_D35in_PM_Position("D35in_PM_Position", Me, CType(D, Block_2_2_PM_1n_Crucial))
        P.SetStudioId("208be454-f2bb-4ce2-9472-a6bf0c1dc81a")
        P = New InputPort_D36in_Con_Drive_Capability("D36in_Con_Drive_Capability", Me, CType(D, Block_2_2_PM_1n_Crucial))
        P.SetStudioId("eb6eae66-7086-495e-a7c1-b5b5dedaf3d9")
        P = New InputPort_D37in_Con_Common_Drive("D37in_Con_Common_Drive", Me, CType(D, Block_2_2_PM_1n_Crucial))
        P.SetStudioId("894c770e-f1ec-4e02-bf15-a15e4fa1c81e")
        P = New OutputPort_D38out_Move_Right("D38out_Move_Right", Me, CType(D, Block_2_2_PM_1n_Crucial))
        P.SetStudioId("64482d91-5814-491f-a691-c5662dcbdb61")
        P = New OutputPort_D39out_Move_Left("D39out_Move_Left", Me, CType(D, Block_2_2_PM_1n_Crucial))
        P.SetStudioId("5a808547-6796-4f82-991c-fc9f88e16376")
        P = New InputPort_D40in_Con_Active("D40in_Con_Active", Me, CType(D, Block_2_2_PM_1n_Crucial))
        P.SetStudioId("a506d4c3-e21a-43a9-9a75-9eb4250d29a7")
        P = New InputPort_d51in_EST_EfeS_State("d51in_EST_EfeS_State", Me, CType(D, Block_2_2_PM_1n_Crucial))
        P.SetStudioId("2c40c1de-a795-4a0f-a50d-73bcf90599a9")
    End Sub

    ''' <summary>
    ''' These nested classes repeat the Block_2_1 port set but require a Block_2_2_PM_1n_Crucial
    ''' owner; the names match the Block_2_1 port classes but are separate types.
    ''' </summary>
    Public Class InputPort_d12in_Required_PM_Position
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Block_2_2_PM_1n_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_d34out_Drive_Stop
        Inherits SySimFWK.OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Block_2_2_PM_1n_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D35in_PM_Position
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Block_2_2_PM_1n_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D36in_Con_Drive_Capability
        Inherits SySimFWK.OInputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Block_2_2_PM_1n_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D37in_Con_Common_Drive
        Inherits SySimFWK.OInputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Block_2_2_PM_1n_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' Bound in Bind to cores named "SubS_P_SR_Non_4W_IF_2.Out_Bl2_2_d22"; the Move_Left port below
    ''' goes to "Out_Bl2_2_d21".
    ''' </summary>
    Public Class OutputPort_D38out_Move_Right
        Inherits SySimFWK.OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Block_2_2_PM_1n_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_D39out_Move_Left
        Inherits SySimFWK.OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Block_2_2_PM_1n_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D40in_Con_Active
        Inherits SySimFWK.OInputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Block_2_2_PM_1n_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' String-valued input, last in the registration order; a device looking it up must cast to
    ''' OInputPort(Of String).
    ''' </summary>
    Public Class InputPort_d51in_EST_EfeS_State
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Block_2_2_PM_1n_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
