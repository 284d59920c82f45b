' Wraps the F_Observe_Track_Circuits model as a simulation device. F11 is the visible component,
' and F11_F_Observe_Track_Circuits_In_SubS_TDS is the core that owns its named ports and wires
' them to other cores. GetSimCore builds the core once and puts it on every SimCore property found
' up the base-type chain. It then copies each port from the core into the port members F11
' inherits. Bind links the three report outputs to matching inputs on every core named
' SubS_TDS.F10. Once the core exists, its start, advance and end events drive the inherited state
' machine through SMGInitialize, SMQueueStep and SMGTerminate.
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
''' <summary>
''' The constructor creates five input and three output ports, each under a name string. GetSimCore
''' and Bind later use those same strings to find the ports, so all spellings of a port name must
''' stay identical.
''' </summary>
Public Class F11_F_Observe_Track_Circuits_In_SubS_TDS
    Inherits OSimDeviceCore
    ' Input Port D32in_Critical_Failure_TVPS 
    Public Class InputPort_D32in_Critical_Failure_TVPS
            Inherits OInputPort(Of Boolean)

            ''' <summary>
            ''' Every port class here has this shape: a port named N on Core, owned by the F11
            ''' component, whose type argument (Boolean or String) fixes the value type it carries.
            ''' </summary>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F11)
                MyBase.New(N, Core, PortOwner)
            End Sub
    End Class

    ' Output Port d45out_Report_TVPS_Occupancy_Status 
    Public Class OutputPort_d45out_Report_TVPS_Occupancy_Status
            Inherits OOutputPort(Of String)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F11)
                MyBase.New(N, Core, PortOwner)
            End Sub
    End Class

    ' Output Port d46out_Report_Ability_To_Be_Forced_To_Clear 
    Public Class OutputPort_d46out_Report_Ability_To_Be_Forced_To_Clear
            Inherits OOutputPort(Of Boolean)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F11)
                MyBase.New(N, Core, PortOwner)
            End Sub
    End Class

    ' Output Port d47out_Report_POM_Status 
    Public Class OutputPort_d47out_Report_POM_Status
            Inherits OOutputPort(Of String)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F11)
                MyBase.New(N, Core, PortOwner)
            End Sub
    End Class

    ' Input Port D48in_Occupancy_Detected 
    Public Class InputPort_D48in_Occupancy_Detected
            Inherits OInputPort(Of Boolean)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F11)
                MyBase.New(N, Core, PortOwner)
            End Sub
    End Class

    ' Input Port D49in_Power_Monitoring_Failure 
    Public Class InputPort_D49in_Power_Monitoring_Failure
            Inherits OInputPort(Of Boolean)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F11)
                MyBase.New(N, Core, PortOwner)
            End Sub
    End Class

    ' Input Port D50in_Con_POM_used 
    Public Class InputPort_D50in_Con_POM_used
            Inherits OInputPort(Of Boolean)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F11)
                MyBase.New(N, Core, PortOwner)
            End Sub
    End Class

    ' Input Port d51out_EST_EfeS_State 
    Public Class InputPort_d51out_EST_EfeS_State
            Inherits OInputPort(Of String)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F11)
                MyBase.New(N, Core, PortOwner)
            End Sub
    End Class

    ''' <summary>
    ''' UnBind runs first, so a repeated Bind starts from cleared links. Each loop then binds one
    ''' output to its like-numbered input on every core named SubS_TDS.F10. With two such cores,
    ''' each output gets two links; with none, the loops bind nothing.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim _core As OSimDeviceCore = Nothing
        UnBind()
        Rem --------------------------------------------------------------
        For Each _core In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F10")
            ' The arguments are the target core, this core's output port name and the target's
            ' input port name. The output name must match the one given when the port was created
            ' in the constructor.
            BindPort(_core, "d45out_Report_TVPS_Occupancy_Status", "d45in_Reported_TVPS_Occupancy_Status", ErrList)
        Next
        Rem --------------------------------------------------------------
        For Each _core In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F10")
            BindPort(_core, "d46out_Report_Ability_To_Be_Forced_To_Clear", "d46in_Reported_Ability_To_Be_Forced_To_Clear", ErrList)
        Next
        Rem --------------------------------------------------------------
        For Each _core In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F10")
            BindPort(_core, "d47out_Report_POM_Status", "d47in_Report_POM_Status", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' The base constructor takes the component first and the name second, the reverse of this
    ''' constructor's order. N is the core's name, SubS_TDS.F11 when built from GetSimCore, and
    ''' GetAllSimCoreNamed looks cores up by such names.
    ''' </summary>
    Public Sub New(N As String, D As Simulation_Package.F_Observe_Track_Circuits)
        MyBase.New(D, N)
        ' Each SetStudioId attaches a fixed identifier string to the core or to a port; the values
        ' are carried as given.
        SetStudioId("fabf4e71-2917-4742-9e25-e5a9a3cc2280")

        Rem Create the Port D32in_Critical_Failure_TVPS 
        Call New InputPort_D32in_Critical_Failure_TVPS("D32in_Critical_Failure_TVPS", Me, D).SetStudioId("d4c9f27f-1992-4297-b32e-cd928fca28b7")
        Call New OutputPort_d45out_Report_TVPS_Occupancy_Status("d45out_Report_TVPS_Occupancy_Status", Me, D).SetStudioId("5abf63f4-0a52-4122-b783-e04b52090b39")
        Call New OutputPort_d46out_Report_Ability_To_Be_Forced_To_Clear("d46out_Report_Ability_To_Be_Forced_To_Clear", Me, D).SetStudioId("72774b1a-02b4-41fe-adaf-d79f9fa2482f")
        Call New OutputPort_d47out_Report_POM_Status("d47out_Report_POM_Status", Me, D).SetStudioId("549972f4-6ec2-45e2-9dfc-9bdd42b05d0f")
        Call New InputPort_D48in_Occupancy_Detected("D48in_Occupancy_Detected", Me, D).SetStudioId("7bda1cfe-fbb0-444f-88c6-3c4ec5fb696c")
        Call New InputPort_D49in_Power_Monitoring_Failure("D49in_Power_Monitoring_Failure", Me, D).SetStudioId("12c11f12-09d1-4735-b533-042ac7c18752")
        Call New InputPort_D50in_Con_POM_used("D50in_Con_POM_used", Me, D).SetStudioId("9a171f02-7fe3-40f3-ab15-eadfe57997d8")
        Call New InputPort_d51out_EST_EfeS_State("d51out_EST_EfeS_State", Me, D).SetStudioId("2754942a-d00c-4205-a21e-7e7512a117d0")
    End Sub
End Class

' Class F11 of Package Simulator_TDS.SubS_TDSPackage
<System.ComponentModel.ToolboxItem(True)>
Public Class F11
    Inherits Simulation_Package.F_Observe_Track_Circuits
    Implements OISimDevice
    ''' <summary>
    ''' WithEvents lets the Handles clauses below follow whatever core is assigned here; while it is
    ''' Nothing, none of the handlers fire.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "F11:F_Observe_Track_Circuits"

    ''' <summary>
    ''' Designer-visible text under the SySim category, which defaults to the component label.
    ''' </summary>
    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    ''' <summary>
    ''' Lazy creation: the first call builds the core and fills the port members, and later calls
    ''' return that same instance.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New F11_F_Observe_Track_Circuits_In_SubS_TDS("SubS_TDS.F11", Me)

            ' Walks from the direct base type up the chain. On each level it sets any property
            ' named SimCore (case ignored, public or not) on this instance, so base-class code
            ' sees the same core as this class.
            Dim bt As Type = Me.GetType().BaseType
            Do While bt IsNot Nothing
                Dim _PI As System.Reflection.PropertyInfo = bt.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or
                                                                                     Reflection.BindingFlags.Instance Or
                                                                                     Reflection.BindingFlags.Public Or
                                                                                     Reflection.BindingFlags.NonPublic)

                If _PI IsNot Nothing Then
                    _PI.SetValue(Me, SimCore, Nothing)
                End If

                bt = bt.BaseType
            Loop
            ' F11 declares no port members, so these assignments fill members inherited from
            ' F_Observe_Track_Circuits. Each name must match the constructor's. The lookups go
            ' through the core, so they only work after it exists.
            D32in_Critical_Failure_TVPS = SimCore.GetInPorts("D32in_Critical_Failure_TVPS")
            d45out_Report_TVPS_Occupancy_Status = SimCore.GetOutPorts("d45out_Report_TVPS_Occupancy_Status")
            d46out_Report_Ability_To_Be_Forced_To_Clear = SimCore.GetOutPorts("d46out_Report_Ability_To_Be_Forced_To_Clear")
            d47out_Report_POM_Status = SimCore.GetOutPorts("d47out_Report_POM_Status")
            D48in_Occupancy_Detected = SimCore.GetInPorts("D48in_Occupancy_Detected")
            D49in_Power_Monitoring_Failure = SimCore.GetInPorts("D49in_Power_Monitoring_Failure")
            D50in_Con_POM_used = SimCore.GetInPorts("D50in_Con_POM_used")
            d51out_EST_EfeS_State = SimCore.GetInPorts("d51out_EST_EfeS_State")
        End If
        Return SimCore
    End Function

    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Each advance passes the target time Tm unchanged, together with a newly created Duration, to
    ''' SMQueueStep.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim _D As New SMSupport.Duration
        SMQueueStep(Tm, _D)
    End Sub

    ''' <summary>
    ''' At run start the inherited state machine is initialized with argument False; OnSimulationEnd
    ''' below terminates it at run end.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub

End Class
End Namespace
