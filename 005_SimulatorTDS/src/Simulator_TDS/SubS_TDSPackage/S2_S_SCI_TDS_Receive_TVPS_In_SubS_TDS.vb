' Simulation device core for a TDS receive-TVPS element. Its constructor creates one input port
' carrying a Simulation_Package.SCI_TDS_Report_TVPS value and twelve output ports, each tagged
' with a fixed studio id string. Bind then connects all twelve output ports to the "inp" port of
' every core the sim master returns for a matching SubS_TDS device name. The nested port classes
' only fix each port's value type (Boolean, String, Integer or PulsedOut) and forward their
' arguments to the framework base constructors. Construction has to come before Bind, because Bind
' refers to the ports only by the name strings the constructor gives them.
Imports SySimFWK
Imports SySimFWK.SysSim.sched
Imports SMSupport


Namespace Simulator_TDS.SubS_TDSPackage
Public Class S2_S_SCI_TDS_Receive_TVPS_In_SubS_TDS
    Inherits OSimDeviceCore

    ''' <summary>
    ''' UnBind runs before any port is bound, so these loops must stay after it. Each loop asks the
    ''' sim master for every core with one name. If no core has that name, the loop body never runs:
    ''' the port stays unconnected, and nothing is added to ErrList here. If several cores share the
    ''' name, the same output port is bound to each of them. ErrList is passed unchanged to every
    ''' BindPort call.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        ' D1 is only the loop variable reused by each For Each below; its starting Nothing is
        ' never read.
        Dim D1 As OSimDeviceCore = Nothing
'Section that binds the STD features to the existing one in SubS_TDS
        UnBind()
'The "**Connect with SubS_TDS**" section is free to be modified by user
'It can only be modified adding code lines
'***SECTION "**Open to User**" REGION "Connect with SubS_TDS" BEGIN***
        'Binding to device SubS_TDS.d76
        For Each D1 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d76")
            ' Port names and device names need not share a number. This
            ' d75out_Ability_To_Be_Forced_To_Clear port goes to device d76, and the next loops
            ' pair d75out_ ports with d80, d77, d75 and d79. The pairing rests only on these
            ' literal strings.
            BindPort(D1, "d75out_Ability_To_Be_Forced_To_Clear", "inp", ErrList)
        Next

        'Binding to device SubS_TDS.d80
        For Each D1 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d80")
            BindPort(D1, "d75out_Change_Trigger", "inp", ErrList)
        Next

        'Binding to device SubS_TDS.d77
        For Each D1 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d77")
            BindPort(D1, "d75out_Fillinglevel", "inp", ErrList)
        Next

        'Binding to device SubS_TDS.d75
        For Each D1 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d75")
            BindPort(D1, "d75out_Occupancy_Status", "inp", ErrList)
        Next

        'Binding to device SubS_TDS.d79
        For Each D1 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d79")
            BindPort(D1, "d75out_Reason_For_Failure", "inp", ErrList)
        Next

        'Binding to device SubS_TDS.d82
        For Each D1 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d82")
            ' From here on, each d8x and t8x port goes to the device with the same number. For
            ' example, d82out_FC_P_failed goes to SubS_TDS.d82.
            BindPort(D1, "d82out_FC_P_failed", "inp", ErrList)
        Next

        'Binding to device SubS_TDS.d83
        For Each D1 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d83")
            BindPort(D1, "d83out_FC_P_A_failed", "inp", ErrList)
        Next

        'Binding to device SubS_TDS.d84
        For Each D1 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d84")
            BindPort(D1, "d84out_Command_Rejected", "inp", ErrList)
        Next

        'Binding to device SubS_TDS.t75
        For Each D1 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.t75")
            ' The t-prefixed ports carry PulsedOut values rather than plain types, but they are
            ' bound the same way, to "inp" on the t-named devices.
            BindPort(D1, "t75out_TVPS_Occupancy_Status", "inp", ErrList)
        Next

        'Binding to device SubS_TDS.t82
        For Each D1 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.t82")
            BindPort(D1, "t82out_FC_P_failed", "inp", ErrList)
        Next

        'Binding to device SubS_TDS.t83
        For Each D1 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.t83")
            BindPort(D1, "t83out_FC_P_A_failed", "inp", ErrList)
        Next

        'Binding to device SubS_TDS.t84
        For Each D1 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.t84")
            BindPort(D1, "t84out_Command_Rejected", "inp", ErrList)
        Next
'***SECTION "**Open to User**" REGION "Connect with SubS_TDS" END***
    End Sub


    ''' <summary>
    ''' The base constructor receives (D, N) in that order, while each port receives (name, Me, D),
    ''' so D is given both to the base and as every port's owner. No port is kept in a field here.
    ''' Wrapping each new port in CObj makes SetStudioId a late-bound call resolved at run time. The
    ''' name strings must match those used in Bind.
    ''' </summary>
    Public Sub New(N As String, D As Simulation_Package.S_SCI_TDS_Receive_TVPS)
        MyBase.New(D, N)
        Me.SetStudioId("af8883d8-d81d-4a82-8a40-ab7962f77fb7")
        Call CObj(New OutputPort_d75out_Ability_To_Be_Forced_To_Clear("d75out_Ability_To_Be_Forced_To_Clear", Me, D)).SetStudioId("95b12f9d-b49e-4b57-92af-f31c48250e8e")
        Call CObj(New OutputPort_d75out_Change_Trigger("d75out_Change_Trigger", Me, D)).SetStudioId("d0bb970f-98f2-48c1-bce1-b94b78ee3322")
        Call CObj(New OutputPort_d75out_Fillinglevel("d75out_Fillinglevel", Me, D)).SetStudioId("6c817cc0-a5f4-4d0b-a48c-a82e01844a6f")
        Call CObj(New OutputPort_d75out_Occupancy_Status("d75out_Occupancy_Status", Me, D)).SetStudioId("1c796d4c-d7a4-465d-b5b8-aac86decb899")
        Call CObj(New OutputPort_d75out_Reason_For_Failure("d75out_Reason_For_Failure", Me, D)).SetStudioId("f49009c5-0105-4d98-a0c3-1e383f29aa19")
        Call CObj(New OutputPort_d82out_FC_P_failed("d82out_FC_P_failed", Me, D)).SetStudioId("9f8d4d12-9e81-4ef3-9465-1b32634fe868")
        Call CObj(New OutputPort_d83out_FC_P_A_failed("d83out_FC_P_A_failed", Me, D)).SetStudioId("bd6f3e48-dac3-4e4e-b654-497c5c5e2fe5")
        Call CObj(New OutputPort_d84out_Command_Rejected("d84out_Command_Rejected", Me, D)).SetStudioId("4c113d92-d611-48cb-825c-0fa315c9ea52")
        ' P2in is the only input port of this core; its value type is the record
        ' Simulation_Package.SCI_TDS_Report_TVPS.
        Call CObj(New InputPort_P2in("P2in", Me, D)).SetStudioId("91bdd4b0-9abc-43b7-a6fd-83502b7dc1fd")

        ' The remaining four output ports are the t-prefixed ones that Bind connects in its last
        ' loops.
        Call CObj(New OutputPort_t75out_TVPS_Occupancy_Status("t75out_TVPS_Occupancy_Status", Me, D)).SetStudioId("923aee01-1509-42db-bee7-caf8569edefd")
        Call CObj(New OutputPort_t82out_FC_P_failed("t82out_FC_P_failed", Me, D)).SetStudioId("5623edf6-e573-4787-9055-c5d908aa192c")
        Call CObj(New OutputPort_t83out_FC_P_A_failed("t83out_FC_P_A_failed", Me, D)).SetStudioId("91c19c85-1ec7-4722-93a8-2eaf744bbb9b")
        Call CObj(New OutputPort_t84out_Command_Rejected("t84out_Command_Rejected", Me, D)).SetStudioId("7adc67cd-04f4-404d-883c-f26d17ea30e2")
    End Sub

    ''' <summary>
    ''' Each output port class only fixes the value type for OOutputPort and passes name, core and
    ''' owner unchanged to the base. This one carries a Boolean.
    ''' </summary>
    Public Class OutputPort_d75out_Ability_To_Be_Forced_To_Clear
        Inherits OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_d75out_Change_Trigger
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' This port is Integer-valued, the only numeric output of this core.
    ''' </summary>
    Public Class OutputPort_d75out_Fillinglevel
        Inherits OOutputPort(Of Integer)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_d75out_Occupancy_Status
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_d75out_Reason_For_Failure
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_d82out_FC_P_failed
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_d83out_FC_P_A_failed
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_d84out_Command_Rejected
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' This is the input counterpart, typed to the report record rather than a plain value.
    ''' </summary>
    Public Class InputPort_P2in
        Inherits OInputPort(Of Simulation_Package.SCI_TDS_Report_TVPS)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' PulsedOut from EULYNX_Profile.Data_Types is the value type shared by all four t-prefixed
    ''' output ports.
    ''' </summary>
    Public Class OutputPort_t75out_TVPS_Occupancy_Status
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_t82out_FC_P_failed
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_t83out_FC_P_A_failed
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_t84out_Command_Rejected
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
