' Defines the core that publishes F6's Boolean monitoring-time output and receives its wheel,
' timing-constant and state inputs. The constructor creates one output port and eight input ports.
' Bind connects that single output to the monitoring-time inputs of every core named SubS_TDS.F1,
' SubS_TDS.F3 or SubS_TDS.F4, so one value fans out to three kinds of consumer.
Imports SequenceMachine
Imports SMSupport
Imports SySimFWK
Imports Simulation_Package

Namespace Simulator_TDS.SubS_TDSPackage
Public Class F6_F_Monitor_Time_Values_In_SubS_TDS
    Inherits OSimDeviceCore

    ''' <summary>
    ''' UnBind runs first so that each Bind starts from no connections. A target name with no
    ''' registered core simply yields no loop iterations.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim C As OSimDeviceCore = Nothing
        MyBase.UnBind()
        For Each C In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1")
            ' The input name differs by consumer: F1 and F4 use d14n_Monitoring_Time, while F3
            ' uses d14in_Monitoring_Time. F4.GetSimCore fetches d14n_Monitoring_Time by that same
            ' spelling, so renaming the port on either side stops the pair from binding.
            MyBase.BindPort(C, "d14out_Monitoring_Time", "d14n_Monitoring_Time", ErrList)
        Next
        For Each C In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F3")
            MyBase.BindPort(C, "d14out_Monitoring_Time", "d14in_Monitoring_Time", ErrList)
        Next
        For Each C In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F4")
            MyBase.BindPort(C, "d14out_Monitoring_Time", "d14n_Monitoring_Time", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' D becomes the owner of ports whose constructors take an F6, so it must be an F6 instance at
    ''' run time.
    ''' </summary>
    Public Sub New(N As String, D As F_Monitor_Time_Values)
        MyBase.New(D, N)
        MyBase.SetStudioId("4e0cb904-bd9c-40dd-8ca3-adf3206e364a")
        ' Port objects are created here but not stored. As F4 and F5 show, such ports are fetched
        ' back later by the name string supplied here.
        Call CObj(New OutputPort_d14out_Monitoring_Time("d14out_Monitoring_Time", Me, D)).SetStudioId("36229855-7e7e-4fd1-8b52-6b759b94bb05")
        Call CObj(New InputPort_d16in_Last_Wheel_Out("d16in_Last_Wheel_Out", Me, D)).SetStudioId("3488a8e7-726e-47da-845d-318616d0e26e")
        Call CObj(New InputPort_D28in_Con_t_Delay_Of_Notification_Of_Availability("D28in_Con_t_Delay_Of_Notification_Of_Availability", Me, D)).SetStudioId("d36646d9-24cf-40c1-b075-2a7fa31a0f79")
        Call CObj(New InputPort_D29in_Con_t_Inhibition_Time("D29in_Con_t_Inhibition_Time", Me, D)).SetStudioId("f48a807f-87d8-457e-b62d-df5325e4a02e")
        Call CObj(New InputPort_D32in_Critical_Failure_TVPS("D32in_Critical_Failure_TVPS", Me, D)).SetStudioId("40ae2be6-5480-4e34-b75c-640188261f63")
        Call CObj(New InputPort_d51out_EST_EfeS_State("d51out_EST_EfeS_State", Me, D)).SetStudioId("acbcbd3f-e44c-4eec-a859-4d782435c415")
        Call CObj(New InputPort_T37in_Wheel_In("T37in_Wheel_In", Me, D)).SetStudioId("7ce1f520-bd3d-4f84-8af5-c5d9d8276346")
        Call CObj(New InputPort_T38in_Wheel_Out("T38in_Wheel_Out", Me, D)).SetStudioId("5db4924b-4b0f-4d1d-b43f-3bfc95078aaa")
        Call CObj(New InputPort_T39in_Undefined_Pattern("T39in_Undefined_Pattern", Me, D)).SetStudioId("d28eefbe-1c6d-4ef7-bfc6-3e496bf6d265")
    End Sub

    Public Class OutputPort_d14out_Monitoring_Time
        Inherits OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d16in_Last_Wheel_Out
        Inherits OInputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D28in_Con_t_Delay_Of_Notification_Of_Availability
        Inherits OInputPort(Of Integer)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D29in_Con_t_Inhibition_Time
        Inherits OInputPort(Of Integer)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D32in_Critical_Failure_TVPS
        Inherits OInputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d51out_EST_EfeS_State
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' The three wheel-related inputs carry EULYNX_Profile PulsedIn values, unlike the Boolean,
    ''' Integer and String inputs above.
    ''' </summary>
    Public Class InputPort_T37in_Wheel_In
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T38in_Wheel_Out
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T39in_Undefined_Pattern
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
