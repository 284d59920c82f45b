' Wraps a state-machine device so it can run inside a SySimFWK simulation. F_EST_Gen is the
' visible device; its first GetSimCore call builds the nested core class, whose constructor
' registers twelve typed ports. Bind then links those ports by name to peer cores that it finds
' through the simulation master. Events raised by the core drive the state machine: start
' initializes it, each time advance queues a step, and end terminates it. The device's port
' members are filled only inside GetSimCore, so that call must happen before the members are read.
Option Explicit On

Imports SMSupport
Imports SySimFWK

Namespace NEW_Simulator_LS.SubS_LS_SRPackage

Public Class F_EST_Gen_F_EST_EfeS_In_SubS_LS_SR
    Inherits SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' Calls MyBase.UnBind first, then runs one loop per peer name. Each loop looks up every core
    ''' registered under that name with GetAllSimCoreNamed and binds one local port to the named
    ''' remote port, passing ErrList so binding problems are collected there. A name that matches no
    ''' core leaves its loop empty, and a name shared by several cores binds each of them.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim E As SySimFWK.OSimDeviceCore = Nothing
        MyBase.UnBind()
        ' Blocks 5 to 8 all get the same d51out state output on their d51in_EST_EfeS_State inputs,
        ' so the state fans out to up to four consumers.
        For Each E In GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Block5")
            BindPort(E, "d51out_EST_EfeS_State", "d51in_EST_EfeS_State", ErrList)
        Next
        For Each E In GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Block6")
            BindPort(E, "d51out_EST_EfeS_State", "d51in_EST_EfeS_State", ErrList)
        Next
        For Each E In GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Block7")
            BindPort(E, "d51out_EST_EfeS_State", "d51in_EST_EfeS_State", ErrList)
        Next
        For Each E In GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Block8")
            BindPort(E, "d51out_EST_EfeS_State", "d51in_EST_EfeS_State", ErrList)
        Next
        ' Here the remote port is the generic "inp" rather than a port with a matching name, so
        ' the peer cores named Out_EST_D18 and d52out_EST_EfeS_init_SubState each receive one
        ' output value.
        For Each E In GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Out_EST_D18")
            BindPort(E, "d51out_EST_EfeS_State", "inp", ErrList)
        Next
        For Each E In GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.d52out_EST_EfeS_init_SubState")
            BindPort(E, "d52out_EST_EfeS_init_SubState", "inp", ErrList)
        Next
        ' Bidirectional ports go through BindIOPort. p2inout pairs with the same-named port on
        ' F_SCI_Gen, while p3inout pairs with the SMI_Gen port on Help1.
        For Each E In GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.F_SCI_Gen")
            BindIOPort(E, "p2inout", "p2inout", ErrList)
        Next
        For Each E In GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Help1")
            BindIOPort(E, "p3inout", "SMI_Gen", ErrList)
        Next
    End Sub

    '+++ Start Manually Add
    Public Sub New(N As String, D As Simulation_Package.F_EST_EfeS)
        ' The base constructor takes (D, N), which is the reverse of this constructor's parameter
        ' order. The port names given below must match the strings that Bind and
        ' F_EST_Gen.GetSimCore look up, because both find ports by name.
        MyBase.New(D, N)
        SetStudioId("23432253-d50b-4009-8e69-b48ac240d2ee")

        ' Every port is created with Me as its core and D as its owner, and is given a fixed
        ' studio id right after creation.
        Dim P As New InputPort_D20in_Con_MDM_Used("D20in_Con_MDM_Used", Me, D)
        P.SetStudioId("38c82879-2867-47f2-8c6d-76bee2b6e628")
        Dim P1 As New InputPort_D21in_Con_tmax_No_Maintenance("D21in_Con_tmax_No_Maintenance", Me, D)
        P1.SetStudioId("2e91c312-4701-4ff9-ab85-014a4c106ba5")
        ' Both output ports carry String values; d51out is the one fanned out to the blocks in
        ' Bind.
        Dim P2 As New OutputPort_d51out_EST_EfeS_State("d51out_EST_EfeS_State", Me, D)
        P2.SetStudioId("2a69f431-f00c-4fa3-9f8d-119c150c7f64")
        Dim P3 As New OutputPort_d52out_EST_EfeS_init_SubState("d52out_EST_EfeS_init_SubState", Me, D)
        P3.SetStudioId("448cc84e-8662-4c23-b4ce-ee1322fa6a80")
        ' The two bidirectional ports carry the EST_SCI_GEN and EST_SMI_GEN types, and their
        ' constructors set conjugation differently.
        Dim P4 As New InputOutputPort_p2inout("p2inout", Me, D)
        P4.SetStudioId("d7b43928-9ddc-4a5e-b1ba-891d6d26a8c1")
        Dim P5 As New InputOutputPort_p3inout("p3inout", Me, D)
        P5.SetStudioId("d4a7762e-8821-4e2b-a31a-039464faf874")
        Dim P6 As New InputPort_T1in_Power_On_Detected("T1in_Power_On_Detected", Me, D)
        P6.SetStudioId("9035812b-aaa8-41b8-b65c-146a17aa85e6")
        Dim P7 As New InputPort_T2in_Power_Off_Detected("T2in_Power_Off_Detected", Me, D)
        P7.SetStudioId("26003186-0e93-460d-8680-e338bf3ef3cb")
        Dim P8 As New InputPort_T3in_Reset("T3in_Reset", Me, D)
        P8.SetStudioId("0cb1037e-17d9-4766-8b09-21cffe779398")
        Dim P9 As New InputPort_T4in_Booted("T4in_Booted", Me, D)
        P9.SetStudioId("54a57e22-11e0-4ea1-89f3-361d2ac2199e")
        Dim P10 As New InputPort_T5in_SIL_Not_Fulfilled("T5in_SIL_Not_Fulfilled", Me, D)
        P10.SetStudioId("0f9a4e27-aae7-4c34-bad9-b01ebfb19fe4")
        Dim P11 As New InputPort_T7in_Invalid_Or_Missing_Basic_Data("T7in_Invalid_Or_Missing_Basic_Data", Me, D)
        P11.SetStudioId("52f49503-df1e-4e1c-8313-b319b46981f6")
    End Sub
    '--- End Manually Add

    'Start OInputPort
    Public Class InputPort_D20in_Con_MDM_Used
        Inherits SySimFWK.OInputPort(Of Boolean)

        ''' <summary>
        ''' Carries a Boolean. Like every port class here, the constructor only forwards the name,
        ''' core and owner to the framework base.
        ''' </summary>
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    'End OInputPort

    'Start OInputPort
    Public Class InputPort_D21in_Con_tmax_No_Maintenance
        Inherits SySimFWK.OInputPort(Of Integer)

        ''' <summary>
        ''' Carries an Integer value, unlike D20in, which carries a Boolean.
        ''' </summary>
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    'End OInputPort

    'Start OOutputPort
    Public Class OutputPort_d51out_EST_EfeS_State
        Inherits SySimFWK.OOutputPort(Of String)

        ''' <summary>
        ''' The state port is typed String, so consumers bound in Bind receive text values.
        ''' </summary>
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    'End OOutputPort

    'Start OOutputPort
    Public Class OutputPort_d52out_EST_EfeS_init_SubState
        Inherits SySimFWK.OOutputPort(Of String)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    'End OOutputPort

    'Start OInputOutputPort
    Public Class InputOutputPort_p2inout
        Inherits SySimFWK.OInputOutputPort(Of Simulation_Package.EST_SCI_GEN)

        ''' <summary>
        ''' Asks for a conjugation check and marks this port as conjugated. These two flags are what
        ''' set it apart from p3inout, which is checked but not conjugated.
        ''' </summary>
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
            SetNeedsConjugatedCheck(True)
            SetConjugated(True)
        End Sub
    End Class
    'End OInputOutputPort

    'Start OInputOutputPort
    Public Class InputOutputPort_p3inout
        Inherits SySimFWK.OInputOutputPort(Of Simulation_Package.EST_SMI_GEN)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
            SetNeedsConjugatedCheck(True)
            ' Checked like p2inout but left non-conjugated, so the two inout ports take opposite
            ' roles toward their peers.
            SetConjugated(False)
        End Sub
    End Class
    'End OInputOutputPort

    'Start OInputPort
    Public Class InputPort_T1in_Power_On_Detected
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        ''' <summary>
        ''' Each of the six T ports carries the profile's PulsedIn type instead of a plain Boolean.
        ''' </summary>
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    'End OInputPort

    'Start OInputPort
    Public Class InputPort_T2in_Power_Off_Detected
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    'End OInputPort

    'Start OInputPort
    Public Class InputPort_T3in_Reset
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    'End OInputPort

    'Start OInputPort
    Public Class InputPort_T4in_Booted
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    'End OInputPort

    'Start OInputPort
    Public Class InputPort_T5in_SIL_Not_Fulfilled
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    'End OInputPort

    'Start OInputPort
    Public Class InputPort_T7in_Invalid_Or_Missing_Basic_Data
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    'End OInputPort


End Class

''' <summary>
''' Lets the device appear in the designer toolbox.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class F_EST_Gen
    Inherits Simulation_Package.F_EST_EfeS
    Implements SySimFWK.OISimDevice

    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>
    Private LastScanTime As TimeSpan

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Shown under the SySim category in the property grid. The default text pairs this class name
    ''' with its base class name.
    ''' </summary>
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "F_EST_Gen:F_EST_EfeS"


    'Start Ports
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' Creates the core lazily on the first call and returns the same instance on later calls. The
    ''' core is registered as "SubS_LS_SR.F_EST_Gen", the kind of dotted name that Bind loops use to
    ''' find peers.
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New F_EST_Gen_F_EST_EfeS_In_SubS_LS_SR("SubS_LS_SR.F_EST_Gen", Me)

            'This is only due to an OSimDevice::ConnectToSimCore bug in the Framework
            Dim T As Type = Me.GetType().BaseType()
            ' Walks up the base types until BaseType returns Nothing. On each level it sets any
            ' property named SimCore (matched case-insensitively, public or not) to this core, so
            ' base-class code reading its own SimCore sees the same object.
            While (T IsNot Nothing)
                Dim M As System.Reflection.PropertyInfo = T.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.IgnoreCase)
                If (M IsNot Nothing) Then
                    M.SetValue(Me, Me.SimCore, Nothing)
                End If
                T = T.BaseType()
            End While


            ' Fills the inherited port members from the core by name; a string that differs from
            ' the one used in the core constructor would not find its port.
            Me.D20in_Con_MDM_Used = SimCore.GetInPorts("D20in_Con_MDM_Used")
            Me.D21in_Con_tmax_No_Maintenance = SimCore.GetInPorts("D21in_Con_tmax_No_Maintenance")
            Me.d51out_EST_EfeS_State = SimCore.GetOutPorts("d51out_EST_EfeS_State")
            Me.d52out_EST_EfeS_init_SubState = SimCore.GetOutPorts("d52out_EST_EfeS_init_SubState")
            Me.p2inout = SimCore.GetInOutPorts("p2inout")
            ' Registers the signal ids that p2inout accepts as input, four for this port and four
            ' for p3inout below.
            Me.p2inout.AddAllowedInputSignal("4cbf9fcc-c130-4977-9da7-78ce482af7e0")
            Me.p2inout.AddAllowedInputSignal("d803971d-349b-416b-954b-4a23407817d3")
            Me.p2inout.AddAllowedInputSignal("3f7ce166-2108-410d-8016-aa06ec1f935e")
            Me.p2inout.AddAllowedInputSignal("f9c3330c-5b9a-46fc-b4d3-866c48edbe02")
            Me.p3inout = SimCore.GetInOutPorts("p3inout")
            Me.p3inout.AddAllowedInputSignal("0937d145-a58e-4ddd-886d-cb12fe5fd0eb")
            Me.p3inout.AddAllowedInputSignal("a9926753-601e-4061-81e7-39f4d179e28f")
            Me.p3inout.AddAllowedInputSignal("bc8e2ca2-2c25-4585-ba3b-ec695bccfc35")
            Me.p3inout.AddAllowedInputSignal("00d06ee8-baf4-4b23-9d5a-05d4708efcf0")
            Me.T1in_Power_On_Detected = SimCore.GetInPorts("T1in_Power_On_Detected")
            Me.T2in_Power_Off_Detected = SimCore.GetInPorts("T2in_Power_Off_Detected")
            Me.T3in_Reset = SimCore.GetInPorts("T3in_Reset")
            Me.T4in_Booted = SimCore.GetInPorts("T4in_Booted")
            Me.T5in_SIL_Not_Fulfilled = SimCore.GetInPorts("T5in_SIL_Not_Fulfilled")
            Me.T7in_Invalid_Or_Missing_Basic_Data = SimCore.GetInPorts("T7in_Invalid_Or_Missing_Basic_Data")
        End If

        Return SimCore
    End Function

    ''' <summary>
    ''' On every simulation advance, queues one state-machine step at time Tm with a default
    ''' Duration.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        SMQueueStep(Tm, New Duration())
    End Sub

    ''' <summary>
    ''' Initializes the state machine with False when the simulation starts, before any advance
    ''' queues a step.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    ''' <summary>
    ''' Terminates the state machine when the simulation ends, pairing with the initialization at
    ''' start.
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
    'End Ports
End Class
End Namespace
