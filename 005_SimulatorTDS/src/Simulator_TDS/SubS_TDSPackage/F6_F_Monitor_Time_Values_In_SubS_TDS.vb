' Defines the device core for SubS_TDS.F6, which owns one Boolean output, d14out_Monitoring_Time,
' and eight inputs. The constructor creates every port on the core, and Bind wires the single
' output to monitoring-time inputs on three other devices. Each port is typed by the values it
' carries: Integer configuration times, Boolean and String states, and PulsedIn wheel pulses.
Imports SySimFWK
Imports Simulation_Package
Imports EULYNX_Profile

Namespace Simulator_TDS.SubS_TDSPackage
Public Class F6_F_Monitor_Time_Values_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim Peer As SySimFWK.OSimDeviceCore = Nothing
        ' Existing bindings are dropped first, so a repeated Bind does not duplicate links.
        MyBase.UnBind()
        ' The one output fans out to every core found under each of the three names. F1 and F4
        ' receive it on d14n_Monitoring_Time, which matches the port F4.GetSimCore looks up, and
        ' F3 receives it on d14in_Monitoring_Time. A name with no registered core adds no binding.
        For Each Peer In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1")
            MyBase.BindPort(Peer, "d14out_Monitoring_Time", "d14n_Monitoring_Time", ErrList)
        Next
        For Each Peer In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F3")
            MyBase.BindPort(Peer, "d14out_Monitoring_Time", "d14in_Monitoring_Time", ErrList)
        Next
        For Each Peer In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F4")
            MyBase.BindPort(Peer, "d14out_Monitoring_Time", "d14n_Monitoring_Time", ErrList)
        Next
    End Sub

    Public Sub New(N As String, D As Simulation_Package.F_Monitor_Time_Values)
        ' The base constructor takes the owner device first and the name second.
        MyBase.New(D, N)
        MyBase.SetStudioId("4e0cb904-bd9c-40dd-8ca3-adf3206e364a")
        ' The port instances are not stored; each is created with Me as its core and a fixed
        ' studio id, so it can be found later by name. SetStudioId is resolved at run time through
        ' the Object variable.
        Dim Port As Object = New OutputPort_d14out_Monitoring_Time("d14out_Monitoring_Time", Me, D)
        Port.SetStudioId("36229855-7e7e-4fd1-8b52-6b759b94bb05")
        Port = New InputPort_d16in_Last_Wheel_Out("d16in_Last_Wheel_Out", Me, D)
        Port.SetStudioId("3488a8e7-726e-47da-845d-318616d0e26e")
        Port = New InputPort_D28in_Con_t_Delay_Of_Notification_Of_Availability("D28in_Con_t_Delay_Of_Notification_Of_Availability", Me, D)
        Port.SetStudioId("d36646d9-24cf-40c1-b075-2a7fa31a0f79")
        Port = New InputPort_D29in_Con_t_Inhibition_Time("D29in_Con_t_Inhibition_Time", Me, D)
        Port.SetStudioId("f48a807f-87d8-457e-b62d-df5325e4a02e")
        Port = New InputPort_D32in_Critical_Failure_TVPS("D32in_Critical_Failure_TVPS", Me, D)
        Port.SetStudioId("40ae2be6-5480-4e34-b75c-640188261f63")
        Port = New InputPort_d51out_EST_EfeS_State("d51out_EST_EfeS_State", Me, D)
        Port.SetStudioId("acbcbd3f-e44c-4eec-a859-4d782435c415")
        Port = New InputPort_T37in_Wheel_In("T37in_Wheel_In", Me, D)
        Port.SetStudioId("7ce1f520-bd3d-4f84-8af5-c5d9d8276346")
        Port = New InputPort_T38in_Wheel_Out("T38in_Wheel_Out", Me, D)
        Port.SetStudioId("5db4924b-4b0f-4d1d-b43f-3bfc95078aaa")
        Port = New InputPort_T39in_Undefined_Pattern("T39in_Undefined_Pattern", Me, D)
        Port.SetStudioId("d28eefbe-1c6d-4ef7-bfc6-3e496bf6d265")
    End Sub

    Public Class OutputPort_d14out_Monitoring_Time
        Inherits SySimFWK.OOutputPort(Of Boolean)
        ''' <summary>
        ''' Every port class here takes an F6 owner, while the constructor passes D typed as the
        ''' base device type, so the device passed in must be an F6 at run time.
        ''' </summary>
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d16in_Last_Wheel_Out
        Inherits SySimFWK.OInputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D28in_Con_t_Delay_Of_Notification_Of_Availability
        Inherits SySimFWK.OInputPort(Of Integer)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D29in_Con_t_Inhibition_Time
        Inherits SySimFWK.OInputPort(Of Integer)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D32in_Critical_Failure_TVPS
        Inherits SySimFWK.OInputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d51out_EST_EfeS_State
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T37in_Wheel_In
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T38in_Wheel_Out
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T39in_Undefined_Pattern
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
