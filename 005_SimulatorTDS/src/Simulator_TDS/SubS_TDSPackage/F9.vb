' Wraps the F9 maintainer-commands device for the simulation framework in two cooperating classes.
' The core class declares one typed port class per connection and creates all eight ports under
' fixed names in its constructor. In Bind it connects its three outputs to inputs on the D36, F3
' and T36 cores. The partial device class builds that core on first request and hands it to its
' base types. It then fetches the ports by the same names into its fields and forwards the start,
' advance and end events to the state machine.
Namespace Simulator_TDS.SubS_TDSPackage
Public Class F9_F_TDS6_Maintainer_Commands_And_Messages_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore


#Region "Ports Definition"
    ''' <summary>
    ''' Each port class adds nothing beyond the value type it carries and an F9 owner. The name and
    ''' the core go straight to the framework base class.
    ''' </summary>
    Public Class InputPort_D35in_Mode_Of_FC
        Inherits SySimFWK.OInputPort(Of String)

        Public Sub New(ByVal N As String,
                       ByVal Core As SySimFWK.OSimDeviceCore,
                       PortOwner As F9)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_D36out_Command_Rejected
        Inherits SySimFWK.OOutputPort(Of String)

        Public Sub New(ByVal N As String,
                       ByVal Core As SySimFWK.OSimDeviceCore,
                       PortOwner As F9)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_p71in
        Inherits SySimFWK.OInputPort(Of Simulation_Package.Request_Command_Rejected_Maintainer)

        Public Sub New(ByVal N As String,
                       ByVal Core As SySimFWK.OSimDeviceCore,
                       PortOwner As F9)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_p90out
        Inherits SySimFWK.OOutputPort(Of Simulation_Package.Request_Commands)

        Public Sub New(ByVal N As String,
                       ByVal Core As SySimFWK.OSimDeviceCore,
                       PortOwner As F9)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T34in_DRFC
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(ByVal N As String,
                       ByVal Core As SySimFWK.OSimDeviceCore,
                       PortOwner As F9)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T35in_FC
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(ByVal N As String,
                       ByVal Core As SySimFWK.OSimDeviceCore,
                       PortOwner As F9)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_T36out_Command_Rejected
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(ByVal N As String,
                       ByVal Core As SySimFWK.OSimDeviceCore,
                       PortOwner As F9)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T41in_Visual_Sweeping_Confirmed
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(ByVal N As String,
                       ByVal Core As SySimFWK.OSimDeviceCore,
                       PortOwner As F9)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

#End Region


    ''' <summary>
    ''' Every core registered under a destination name gets the link, so two cores named SubS_TDS.F3
    ''' would both receive p90out. If no core has that name, the loop body never runs and no link is
    ''' made. Problems are reported through ErrList, which is passed to each BindPort call.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing

        'Remove Old Bindings
        UnBind()

        'Bind Ports (Connections)
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.D36")
            ' The arguments are, in order, the destination core, this core's output name, the
            ' destination's input name and the error list. Here the rejection string goes to the
            ' D36 core's generic inp port.
            BindPort(DestCore, "D36out_Command_Rejected", "inp", ErrList)
        Next
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F3")
            BindPort(DestCore, "p90out", "p90in", ErrList)
        Next
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.T36")
            BindPort(DestCore, "T36out_Command_Rejected", "inp", ErrList)
        Next
    End Sub
    ''' <summary>
    ''' D is the device object that owns the ports; the base constructor takes it before the name.
    ''' Port is typed Object, so SetStudioId is resolved at run time on whichever port it currently
    ''' holds.
    ''' </summary>
    Public Sub New(ByVal N As String,
                   ByVal D As Simulation_Package.F_TDS6_Maintainer_Commands_And_Messages)
        MyBase.New(D, N)
        SetStudioId("3d8fa9e9-52e6-47e4-99db-653b2a62b410")   'TDS6 New
        ' Ports are not kept in fields here. GetSimCore later retrieves them by these exact name
        ' strings, so a name changed here must also be changed there.
        Dim Port As Object = New InputPort_D35in_Mode_Of_FC("D35in_Mode_Of_FC", Me, D)
        Port.SetStudioId("193fa76d-e6e8-4f8c-a289-4312c580ba7d")
        Port = New OutputPort_D36out_Command_Rejected("D36out_Command_Rejected", Me, D)
        Port.SetStudioId("bb6db74e-eade-4a74-b4da-f21df7dcf368")
        Port = New InputPort_p71in("p71in", Me, D)
        Port.SetStudioId("cd91afd4-16d5-47df-ac67-7a640fac8f8b")
        Port = New OutputPort_p90out("p90out", Me, D)
        Port.SetStudioId("1f96ef28-7914-434e-b91a-9705392c6548")
        Port = New InputPort_T34in_DRFC("T34in_DRFC", Me, D)
        Port.SetStudioId("d5fd20e1-444c-4b96-90a3-e9ba3c2d816a")
        Port = New InputPort_T35in_FC("T35in_FC", Me, D)
        Port.SetStudioId("e802fbf9-5890-401c-ba79-a87f02862a22")
        Port = New OutputPort_T36out_Command_Rejected("T36out_Command_Rejected", Me, D)
        Port.SetStudioId("8e410133-cf47-48b3-add4-80f4b07847ec")
        Port = New InputPort_T41in_Visual_Sweeping_Confirmed("T41in_Visual_Sweeping_Confirmed", Me, D)
        Port.SetStudioId("51732066-f71b-4c51-9828-4fd01ca985bd")
    End Sub
End Class

<System.ComponentModel.ToolboxItemAttribute(True)>
Partial Public Class F9
    Inherits Simulation_Package.F_TDS6_Maintainer_Commands_And_Messages
    Implements SySimFWK.OISimDevice


#Region "Sy Sim Device Core Support"
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    Private _SySimTooltip As String = "F9:F_TDS6_Maintainer_Commands_And_Messages"
    Private LastScanTime As System.TimeSpan

    <System.ComponentModel.CategoryAttribute("SySim"),
    System.ComponentModel.DescriptionAttribute("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        ' Created once per device. Assigning SimCore also hooks up the Handles methods below, so
        ' no simulation events reach this device before the first call.
        If SimCore Is Nothing Then
            SimCore = New F9_F_TDS6_Maintainer_Commands_And_Messages_In_SubS_TDS("SubS_TDS.F9", Me)
            Dim Tp As Type = Me.GetType
            Dim base As Type = Tp.BaseType
            ' Starts at the direct base type and sets every inherited property named SimCore to
            ' this core, matched case-insensitively and regardless of visibility, so base-class
            ' logic shares it.
            While base IsNot Nothing
                Dim pcore As System.Reflection.PropertyInfo = base.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)
                If pcore IsNot Nothing Then
                    pcore.SetValue(Me, SimCore, Nothing)
                End If
                base = base.BaseType
            End While
            D35in_Mode_Of_FC = SimCore.GetInPorts("D35in_Mode_Of_FC")
            D36out_Command_Rejected = SimCore.GetOutPorts("D36out_Command_Rejected")
            p71in = SimCore.GetInPorts("p71in")
            ' The allowed-signal identifier is registered on the port just fetched, so this line
            ' must stay after the assignment above.
            p71in.AddAllowedInputSignal("fa56c8b2-a785-4aa9-9343-6ea6df8acb9a")
            p90out = SimCore.GetOutPorts("p90out")
            T34in_DRFC = SimCore.GetInPorts("T34in_DRFC")
            T35in_FC = SimCore.GetInPorts("T35in_FC")
            T36out_Command_Rejected = SimCore.GetOutPorts("T36out_Command_Rejected")
            T41in_Visual_Sweeping_Confirmed = SimCore.GetInPorts("T41in_Visual_Sweeping_Confirmed")
        End If
        Return SimCore
    End Function
    ''' <summary>
    ''' Each advance builds a fresh Duration and uses it to queue a state-machine step for time Tm.
    ''' </summary>
    Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
        Dim DT As New SMSupport.Duration
        SMQueueStep(Tm, DT)
    End Sub
    ''' <summary>
    ''' Start initializes the state machine with False and end terminates it, bracketing the steps
    ''' queued by OnAdvanceTo.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
#End Region

End Class
End Namespace
