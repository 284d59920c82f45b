''' <summary>
''' Defines the simulation core for the S_SCI_Gen device. Its constructor creates every port under a
''' fixed name and studio id, and Bind wires the outgoing ports to other cores that the sim master
''' finds by name. The nested classes fix each port's direction and value type; none adds behaviour
''' beyond its base constructor except InputOutputPort_P1inout, which sets conjugation flags. The
''' port names used here are the keys that S_SCI_Gen.GetSimCore later looks up and that Bind passes
''' to the base, so all three places must agree.
''' </summary>
Public Class S_SCI_Gen_S_SCI_EfeS_Prim_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        ' Loop variable shared by all the For Each blocks below; its initial Nothing is never
        ' read.
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing

        ' Called before any new binding, so each Bind first undoes whatever the base class has
        ' already bound.
        MyBase.UnBind()

        ' Every core registered under this name gets the state output wired to its inp port. With
        ' no match the loop body never runs and nothing is bound; with several matches, the same
        ' output feeds each of them. ErrList is passed through to collect binding problems.
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_S_SCI_d50")
            MyBase.BindPort(DestCore, "d50out_PDI_Connection_State", "inp", ErrList)
        Next DestCore

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_S_SCI_D60")
            MyBase.BindPort(DestCore, "d60out_PDI_Close_Reason", "inp", ErrList)
        Next DestCore

        ' Unlike the outputs, P1inout is bound with BindIOPort to a port of the same name on each
        ' F_SCI_Gen core, because it is the only two-way port.
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.F_SCI_Gen")
            MyBase.BindIOPort(DestCore, "P1inout", "P1inout", ErrList)
        Next DestCore

        ' The remaining outputs follow the same pattern. None of the input ports appears in Bind,
        ' so this core makes no links for its inputs.
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_S_SCI_T12")
            MyBase.BindPort(DestCore, "T12out_Terminate_SCP_Connection", "inp", ErrList)
        Next DestCore

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_S_SCI_T46")
            MyBase.BindPort(DestCore, "T46out_Con_Other_PDI_Version_Request", "inp", ErrList)
        Next DestCore

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_S_SCI_T6")
            MyBase.BindPort(DestCore, "T6out_Establish_SCP_Connection", "inp", ErrList)
        Next DestCore


    End Sub 'Bind

    ''' <summary>
    ''' N becomes the core's name and D the owning device; MyBase.New takes them in the opposite
    ''' order, device first, then name.
    ''' </summary>
    Sub New(N As String, D As Simulation_Package.S_SCI_EfeS_Prim)
        MyBase.New(D, N)

        ' The core and each port below get a fixed studio id, kept exactly as written.
        SetStudioId("216bc87c-5cc4-442f-8dcc-cd938e170525")

        ' Ports are held only in locals. Each is constructed with Me as its core and D as its
        ' owner, then reached afterwards only through its name string.
        Dim InPort_D2in_Con_tmax_PDI_Connection As New InputPort_D2in_Con_tmax_PDI_Connection("D2in_Con_tmax_PDI_Connection", Me, D)
        InPort_D2in_Con_tmax_PDI_Connection.SetStudioId("b846819d-81a9-46e9-87af-9dae9a6e72f2")

        Dim InPort_D39in_Con_Last_PDI_Version As New InputPort_D39in_Con_Last_PDI_Version("D39in_Con_Last_PDI_Version", Me, D)
        InPort_D39in_Con_Last_PDI_Version.SetStudioId("570f2e69-e245-4e1d-bce9-f7fb0a0e456b")

        Dim InPort_D3in_Con_PDI_Version As New InputPort_D3in_Con_PDI_Version("D3in_Con_PDI_Version", Me, D)
        InPort_D3in_Con_PDI_Version.SetStudioId("ae32260b-2ba9-4d7b-8961-696e5d6b7cac")

        Dim InPort_D4in_Con_Checksum_Data As New InputPort_D4in_Con_Checksum_Data("D4in_Con_Checksum_Data", Me, D)
        InPort_D4in_Con_Checksum_Data.SetStudioId("b30f0804-a2f6-4277-889a-0537da42d96e")

        ' Of the output ports, d50out and d60out carry strings, while T12out, T46out and T6out
        ' carry PulsedOut values.
        Dim OutPort_d50out_PDI_Connection_State As New OutputPort_d50out_PDI_Connection_State("d50out_PDI_Connection_State", Me, D)
        OutPort_d50out_PDI_Connection_State.SetStudioId("352d64d9-3bb2-4107-95d8-713ce35d1d1c")

        Dim OutPort_d60out_PDI_Close_Reason As New OutputPort_d60out_PDI_Close_Reason("d60out_PDI_Close_Reason", Me, D)
        OutPort_d60out_PDI_Close_Reason.SetStudioId("f9dba931-6a84-40de-bcbe-18d3198d06fe")

        ' P1inout is the only two-way port and the one that S_SCI_Gen restricts to a fixed set of
        ' allowed input signals.
        Dim P1inoutPort As New InputOutputPort_P1inout("P1inout", Me, D)
        P1inoutPort.SetStudioId("43c8ad6b-5873-4e0a-82bf-f44cfae22ea2")

        ' Every T input port is typed PulsedIn, whereas the D inputs take Integer, Boolean or
        ' String values.
        Dim InPort_T10in_SCP_Connection_Terminated As New InputPort_T10in_SCP_Connection_Terminated("T10in_SCP_Connection_Terminated", Me, D)
        InPort_T10in_SCP_Connection_Terminated.SetStudioId("887b7a93-f412-4fba-848f-f254fd75f757")

        Dim OutPort_T12out_Terminate_SCP_Connection As New OutputPort_T12out_Terminate_SCP_Connection("T12out_Terminate_SCP_Connection", Me, D)
        OutPort_T12out_Terminate_SCP_Connection.SetStudioId("9811ad05-c04e-452a-bb7e-d9434cf1facb")

        Dim InPort_T20in_Protocol_Error As New InputPort_T20in_Protocol_Error("T20in_Protocol_Error", Me, D)
        InPort_T20in_Protocol_Error.SetStudioId("5e860dc4-86f0-475e-b7d8-5f9193c7238f")

        Dim InPort_T21in_Formal_Telegram_Error As New InputPort_T21in_Formal_Telegram_Error("T21in_Formal_Telegram_Error", Me, D)
        InPort_T21in_Formal_Telegram_Error.SetStudioId("476eebf8-3d0a-4505-8e69-eabac45525cf")

        Dim InPort_T22in_Content_Telegram_Error As New InputPort_T22in_Content_Telegram_Error("T22in_Content_Telegram_Error", Me, D)
        InPort_T22in_Content_Telegram_Error.SetStudioId("01a78e33-70a3-46ae-9706-22d6825ee7b0")

        Dim InPort_T44in_Initiate_Maintenance As New InputPort_T44in_Initiate_Maintenance("T44in_Initiate_Maintenance", Me, D)
        InPort_T44in_Initiate_Maintenance.SetStudioId("f678293f-bd15-49ba-9f60-194c47c065d5")

        Dim InPort_T45in_Reset_Severe_Error As New InputPort_T45in_Reset_Severe_Error("T45in_Reset_Severe_Error", Me, D)
        InPort_T45in_Reset_Severe_Error.SetStudioId("c03034a4-8b77-4431-af98-c0b60f41263a")

        Dim OutPort_T46out_Con_Other_PDI_Version_Request As New OutputPort_T46out_Con_Other_PDI_Version_Request("T46out_Con_Other_PDI_Version_Request", Me, D)
        OutPort_T46out_Con_Other_PDI_Version_Request.SetStudioId("de606703-e223-47d5-9cd6-3e8dd5557ce9")

        Dim InPort_T47in_Con_Other_PDI_Version_Available As New InputPort_T47in_Con_Other_PDI_Version_Available("T47in_Con_Other_PDI_Version_Available", Me, D)
        InPort_T47in_Con_Other_PDI_Version_Available.SetStudioId("6e603733-5e0e-4164-ac4d-c2483a55ea84")

        Dim InPort_T48in_Disable_Or_Disconnect_PDI_EfeS As New InputPort_T48in_Disable_Or_Disconnect_PDI_EfeS("T48in_Disable_Or_Disconnect_PDI_EfeS", Me, D)
        InPort_T48in_Disable_Or_Disconnect_PDI_EfeS.SetStudioId("22a5aff4-8735-4b0e-bf18-afbf0224f32e")

        Dim InPort_T49in_Enable_Or_Connect_PDI_EfeS As New InputPort_T49in_Enable_Or_Connect_PDI_EfeS("T49in_Enable_Or_Connect_PDI_EfeS", Me, D)
        InPort_T49in_Enable_Or_Connect_PDI_EfeS.SetStudioId("5bba87bd-ded7-4e53-ae5d-0224bd9588d3")

        Dim InPort_T5in_SCP_Connection_Established As New InputPort_T5in_SCP_Connection_Established("T5in_SCP_Connection_Established", Me, D)
        InPort_T5in_SCP_Connection_Established.SetStudioId("64304b84-c0d4-4f4f-a88f-7b4468f4e4e8")

        Dim OutPort_T6out_Establish_SCP_Connection As New OutputPort_T6out_Establish_SCP_Connection("T6out_Establish_SCP_Connection", Me, D)
        OutPort_T6out_Establish_SCP_Connection.SetStudioId("b1068c8a-0d48-4ea6-94fe-5653b1e5e7f2")

    End Sub


    'Input port 'D2in_Con_tmax_PDI_Connection' of core S_SCI_Gen
    Public Class InputPort_D2in_Con_tmax_PDI_Connection
        Inherits SySimFWK.OInputPort(Of Integer)
        ''' <summary>
        ''' Each nested port class only forwards the name, core and owner to its framework base; the
        ''' generic argument, here Integer, is the port's value type.
        ''' </summary>
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    'Input port 'D39in_Con_Last_PDI_Version' of core S_SCI_Gen
    Public Class InputPort_D39in_Con_Last_PDI_Version
        Inherits SySimFWK.OInputPort(Of Boolean)
        ''' <summary>
        ''' A Boolean-valued input; its constructor is the same as in the other port classes.
        ''' </summary>
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    'Input port 'D3in_Con_PDI_Version' of core S_SCI_Gen
    Public Class InputPort_D3in_Con_PDI_Version
        Inherits SySimFWK.OInputPort(Of String)
        ''' <summary>
        ''' D3in and D4in are both String inputs.
        ''' </summary>
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    'Input port 'D4in_Con_Checksum_Data' of core S_SCI_Gen
    Public Class InputPort_D4in_Con_Checksum_Data
        Inherits SySimFWK.OInputPort(Of String)
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    'Output port 'd50out_PDI_Connection_State' of core S_SCI_Gen
    Public Class OutputPort_d50out_PDI_Connection_State
        Inherits SySimFWK.OOutputPort(Of String)
        ''' <summary>
        ''' String output; Bind wires it to the inp port of each Out_S_SCI_d50 core.
        ''' </summary>
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    'Output port 'd60out_PDI_Close_Reason' of core S_SCI_Gen
    Public Class OutputPort_d60out_PDI_Close_Reason
        Inherits SySimFWK.OOutputPort(Of String)
        ''' <summary>
        ''' String output; Bind wires it to each Out_S_SCI_D60 core.
        ''' </summary>
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    'Input Output port 'P1inout' of core S_SCI_Gen
    Public Class InputOutputPort_P1inout
        Inherits SySimFWK.OInputOutputPort(Of Simulation_Package.SCI_GEN)
        ''' <summary>
        ''' The value type is SCI_GEN from Simulation_Package, which makes this port different from
        ''' the scalar and pulsed ports around it.
        ''' </summary>
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
            ' Sets both conjugation flags after the base constructor has run. Apart from the
            ' studio id, this is the only per-port setup in this file.
            Me.SetNeedsConjugatedCheck(True)
            Me.SetConjugated(True)
        End Sub
    End Class

    'Input port 'T10in_SCP_Connection_Terminated' of core S_SCI_Gen
    Public Class InputPort_T10in_SCP_Connection_Terminated
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        ''' <summary>
        ''' Pulsed inputs use PulsedIn from the EULYNX profile data types, and their constructors
        ''' add nothing.
        ''' </summary>
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    'Output port 'T12out_Terminate_SCP_Connection' of core S_SCI_Gen
    Public Class OutputPort_T12out_Terminate_SCP_Connection
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        ''' <summary>
        ''' PulsedOut output; Bind wires it to the Out_S_SCI_T12 cores.
        ''' </summary>
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    'Input port 'T20in_Protocol_Error' of core S_SCI_Gen
    Public Class InputPort_T20in_Protocol_Error
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    'Input port 'T21in_Formal_Telegram_Error' of core S_SCI_Gen
    Public Class InputPort_T21in_Formal_Telegram_Error
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    'Input port 'T22in_Content_Telegram_Error' of core S_SCI_Gen
    Public Class InputPort_T22in_Content_Telegram_Error
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    'Input port 'T44in_Initiate_Maintenance' of core S_SCI_Gen
    Public Class InputPort_T44in_Initiate_Maintenance
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    'Input port 'T45in_Reset_Severe_Error' of core S_SCI_Gen
    Public Class InputPort_T45in_Reset_Severe_Error
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    'Output port 'T46out_Con_Other_PDI_Version_Request' of core S_SCI_Gen
    Public Class OutputPort_T46out_Con_Other_PDI_Version_Request
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        ''' <summary>
        ''' PulsedOut output; Bind wires it to the Out_S_SCI_T46 cores.
        ''' </summary>
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    'Input port 'T47in_Con_Other_PDI_Version_Available' of core S_SCI_Gen
    Public Class InputPort_T47in_Con_Other_PDI_Version_Available
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    'Input port 'T48in_Disable_Or_Disconnect_PDI_EfeS' of core S_SCI_Gen
    Public Class InputPort_T48in_Disable_Or_Disconnect_PDI_EfeS
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    'Input port 'T49in_Enable_Or_Connect_PDI_EfeS' of core S_SCI_Gen
    Public Class InputPort_T49in_Enable_Or_Connect_PDI_EfeS
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    'Input port 'T5in_SCP_Connection_Established' of core S_SCI_Gen
    Public Class InputPort_T5in_SCP_Connection_Established
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    'Output port 'T6out_Establish_SCP_Connection' of core S_SCI_Gen
    Public Class OutputPort_T6out_Establish_SCP_Connection
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        ''' <summary>
        ''' Last output port; Bind wires it to the Out_S_SCI_T6 cores.
        ''' </summary>
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
