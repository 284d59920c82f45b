' Simulation device core for a TDS receive-track-circuit element, built the same way as the TVPS
' receiver. The constructor creates one input port of type
' Simulation_Package.SCI_TDS_Track_Circuits and five output ports, each with a fixed studio id
' string. Bind attaches every output port to the "inp" port of each core the sim master returns
' for a SubS_TDS device name. Construction must precede Bind, because the bindings refer to the
' ports only by the name strings set in the constructor.
Imports SySimFWK
Imports SySimFWK.SysSim.sched
Imports SMSupport


Namespace Simulator_TDS.SubS_TDSPackage
Public Class S3_S_SCI_TDS_Receive_Track_Circuit_In_SubS_TDS
    Inherits OSimDeviceCore

    ''' <summary>
    ''' UnBind is called before any port is bound. A lookup may return no cores, in which case the
    ''' port is left unbound and nothing is added to ErrList here. It may also return several cores,
    ''' in which case the port is bound to each of them.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim D1 As OSimDeviceCore = Nothing
'Section that binds the STD features to the existing one in SubS_TDS
        UnBind()
'The "**Connect with SubS_TDS**" section is free to be modified by user
'It can only be modified adding code lines
'***SECTION "**Open to User**" REGION "Connect with SubS_TDS" BEGIN***
        'Binding to device SubS_TDS.d66
        For Each D1 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d66")
            BindPort(D1, "d66out_Ability_To_Be_Forced_To_Clear", "inp", ErrList)
        Next

        'Binding to device SubS_TDS.d69
        For Each D1 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d69")
            ' All four d-ports share the d66out_ prefix, but they go to devices d66, d69, d68 and
            ' d67 in turn; only these literal strings decide the pairing.
            BindPort(D1, "d66out_Disturbance_Status", "inp", ErrList)
        Next

        'Binding to device SubS_TDS.d68
        For Each D1 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d68")
            BindPort(D1, "d66out_POM_Status", "inp", ErrList)
        Next

        'Binding to device SubS_TDS.d67
        For Each D1 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d67")
            BindPort(D1, "d66out_TVPS_Occupancy_Status", "inp", ErrList)
        Next

        'Binding to device SubS_TDS.t66
        For Each D1 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.t66")
            ' The single t-prefixed port carries PulsedOut and goes to SubS_TDS.t66.
            BindPort(D1, "t66out_TVPS_Occupancy_Status", "inp", ErrList)
        Next
'***SECTION "**Open to User**" REGION "Connect with SubS_TDS" END***
    End Sub


    ''' <summary>
    ''' D is passed to the base, with the name second, and as the owner of every port. The ports are
    ''' not stored in fields. CObj turns each SetStudioId into a late-bound call resolved at run
    ''' time.
    ''' </summary>
    Public Sub New(N As String, D As Simulation_Package.S_SCI_TDS_Receive_Track_Circuit)
        MyBase.New(D, N)
        Me.SetStudioId("bf235b71-18ce-47e7-9ba9-e4a93c0aabde")
        Call CObj(New OutputPort_d66out_Ability_To_Be_Forced_To_Clear("d66out_Ability_To_Be_Forced_To_Clear", Me, D)).SetStudioId("0430e38b-45f7-49e5-b802-829295ba5001")
        Call CObj(New OutputPort_d66out_Disturbance_Status("d66out_Disturbance_Status", Me, D)).SetStudioId("bb0fd363-a646-4d29-80d8-46aac2491232")
        Call CObj(New OutputPort_d66out_POM_Status("d66out_POM_Status", Me, D)).SetStudioId("c9eebdac-5c7f-41c4-b38d-d854a9dcfe11")
        Call CObj(New OutputPort_d66out_TVPS_Occupancy_Status("d66out_TVPS_Occupancy_Status", Me, D)).SetStudioId("0d3cc4b6-389a-4d4a-a6d9-bce95faf9395")
        Call CObj(New InputPort_P51in("P51in", Me, D)).SetStudioId("1aff854d-0ffe-458b-b826-37f8b97984d3")

        Call CObj(New OutputPort_t66out_TVPS_Occupancy_Status("t66out_TVPS_Occupancy_Status", Me, D)).SetStudioId("67f6caf4-0558-4552-a1db-a16076e403b4")
    End Sub

    ''' <summary>
    ''' The port classes only fix the value type and forward their arguments unchanged. This one
    ''' carries a Boolean, and the three that follow carry String.
    ''' </summary>
    Public Class OutputPort_d66out_Ability_To_Be_Forced_To_Clear
        Inherits OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S3)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_d66out_Disturbance_Status
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S3)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_d66out_POM_Status
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S3)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_d66out_TVPS_Occupancy_Status
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S3)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' This is the only input port, typed to the track-circuit record.
    ''' </summary>
    Public Class InputPort_P51in
        Inherits OInputPort(Of Simulation_Package.SCI_TDS_Track_Circuits)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S3)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' This output port carries the PulsedOut type from EULYNX_Profile.Data_Types.
    ''' </summary>
    Public Class OutputPort_t66out_TVPS_Occupancy_Status
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S3)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
