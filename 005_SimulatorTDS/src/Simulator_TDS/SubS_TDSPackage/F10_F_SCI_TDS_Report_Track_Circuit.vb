' Connects the F10 state machine class to the SySim simulation framework through a companion
' device core. GetSimCore builds that core once, and the core's constructor registers six named
' ports. GetSimCore then hands the core to any SimCore property on the base types and fetches the
' ports by name into the port fields. Because SimCore is WithEvents, that assignment also attaches
' the advance, start and end handlers, which drive the inherited state machine. The core's Bind
' wires p3inout and P51out to the cores registered as SubS_TDS.F1gen, SubS_TDS.F14 and
' SubS_TDS.S3.
Option Strict Off
Option Explicit On
Option Infer On

Imports System
Imports SySimFWK
Imports SMSupport
Imports EULYNX_Profile

Namespace Simulator_TDS.SubS_TDSPackage
<ComponentModel.ToolboxItem(True)>
Public Class F10
inherits Simulation_Package.F_SCI_TDS_Report_Track_Circuit
    Implements OISimDevice

    ''' <summary>
    ''' Nothing until GetSimCore runs, so before that call no framework event reaches the handlers
    ''' below, since Handles clauses follow whatever object this WithEvents field holds.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "F10:F_SCI_TDS_Report_Track_Circuit"
    <ComponentModel.Category("SySim"), ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore

        ' Only the first call creates the core and fills the port fields; later calls return the
        ' same instance.
        If SimCore Is Nothing Then
            SimCore = New F10_F_SCI_TDS_Report_Track_Circuit_In_SubS_TDS("SubS_TDS.F10", Me)
            ' Walks every ancestor, starting with the direct base, and sets any instance property
            ' named SimCore (any casing, public or not) to the new core, so base class code sees
            ' the same core as this class.
            Dim Base As Type = Me.GetType.BaseType
            Do While Not Base Is Nothing
                Dim CoreProp As Reflection.PropertyInfo = Base.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If Not CoreProp Is Nothing Then CoreProp.SetValue(Me, SimCore, Nothing)
                Base = Base.BaseType
            Loop
            ' Ports are fetched by name, so each string must equal the name given to that port's
            ' constructor in the core below, or the lookup cannot find it.
            Me.d45in_Reported_TVPS_Occupancy_Status = Me.SimCore.GetInPorts("d45in_Reported_TVPS_Occupancy_Status")
            Me.d46in_Reported_Ability_To_Be_Forced_To_Clear = Me.SimCore.GetInPorts("d46in_Reported_Ability_To_Be_Forced_To_Clear")
            Me.d47in_Report_POM_Status = Me.SimCore.GetInPorts("d47in_Report_POM_Status")
            Me.d50in_PDI_Connection_State = Me.SimCore.GetInPorts("d50in_PDI_Connection_State")
            Me.p3inout = Me.SimCore.GetInOutPorts("p3inout")
            Me.p3inout.AddAllowedInputSignal("1e4ea2a0-1465-4c1a-af7e-2fb5fab8bb47")
            Me.P51out = Me.SimCore.GetOutPorts("P51out")
        End If
        Return SimCore
    End Function


    Private LastScanTime As TimeSpan

    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        ' Each framework time advance queues one state machine step at time Tm, with a newly
        ' constructed Duration as the cycle time.
        Dim CycleTime As New Duration
        Me.SMQueueStep(Tm, CycleTime)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        ' Initializes the inherited state machine with False at simulation start; SMGTerminate
        ' below is its counterpart at simulation end.
        Me.SMGInitialize(False)

    End Sub
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        Me.SMGTerminate()
    End Sub

End Class

Public Class F10_F_SCI_TDS_Report_Track_Circuit_In_SubS_TDS
    Inherits OSimDeviceCore

''' <summary>
''' Each loop binds to every core registered under the given name, and none if that name has no
''' core. The local port name comes first and the peer's second, both passed exactly as written, so
''' F14 is bound through p51in and S3 through P51in.
''' </summary>
Public Overrides Sub Bind(ErrList As OErrorList)
        Dim TempClientCore As OSimDeviceCore = Nothing
        MyBase.UnBind()
        For Each TempClientCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1gen")
            ' The two-way port uses BindIOPort with the same name on both sides, while the one-way
            ' output P51out uses BindPort and fans out to every F14 and S3 core.
            MyBase.BindIOPort(TempClientCore, "p3inout", "p3inout", ErrList)
        Next
        For Each TempClientCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F14")
            MyBase.BindPort(TempClientCore, "P51out", "p51in", ErrList)
        Next
        For Each TempClientCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.S3")
            MyBase.BindPort(TempClientCore, "P51out", "P51in", ErrList)
        Next
    End Sub
        Public Class InputPort_d45in_Reported_TVPS_Occupancy_Status
        Inherits OInputPort(Of String)

        Public Sub New(N As String, Core As OSimDeviceCore, ByVal PortOwner As F10)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d46in_Reported_Ability_To_Be_Forced_To_Clear
        Inherits OInputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, ByVal PortOwner As F10)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d47in_Report_POM_Status
        Inherits OInputPort(Of String)

        Public Sub New(N As String, Core As OSimDeviceCore, ByVal PortOwner As F10)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d50in_PDI_Connection_State
        Inherits OInputPort(Of String)

        Public Sub New(N As String, Core As OSimDeviceCore, ByVal PortOwner As F10)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputOutputPort_p3inout
        Inherits OInputOutputPort(Of Simulation_Package.F_SCI_Specific)

        Public Sub New(N As String, Core As OSimDeviceCore, ByVal PortOwner As F10)
            MyBase.New(N, Core, PortOwner)
            ' Flags this two-way port for a conjugation check and marks it as not conjugated.
            Me.SetNeedsConjugatedCheck(True)
            Me.SetConjugated(False)
        End Sub
    End Class

    Public Class OutputPort_P51out
        Inherits OOutputPort(Of Simulation_Package.SCI_TDS_Track_Circuits)

        Public Sub New(N As String, Core As OSimDeviceCore, ByVal PortOwner As F10)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' D is typed as the base state machine class, but each port constructor takes an F10. With
    ''' Option Strict Off, that conversion happens at run time and throws InvalidCastException if D
    ''' is not an F10; GetSimCore passes Me, which always is.
    ''' </summary>
    Public Sub New(N As String, D As Simulation_Package.F_SCI_TDS_Report_Track_Circuit)
        MyBase.New(D, N)
        Me.SetStudioId("8b8d0583-81f0-4661-be43-659f55bcf656")
        
            ' CObj makes SetStudioId a late-bound call, which Option Strict Off permits. The port
            ' object is not stored here; GetSimCore later finds it by name through the core.
            Call CObj(New InputPort_d45in_Reported_TVPS_Occupancy_Status("d45in_Reported_TVPS_Occupancy_Status", Me, D)).SetStudioId("41c0c856-7a30-4065-8075-a0e2b4ad2fb0")
            Call CObj(New InputPort_d46in_Reported_Ability_To_Be_Forced_To_Clear("d46in_Reported_Ability_To_Be_Forced_To_Clear", Me, D)).SetStudioId("ada6c584-984e-4edf-aeec-6751ad9c4e8b")
            Call CObj(New InputPort_d47in_Report_POM_Status("d47in_Report_POM_Status", Me, D)).SetStudioId("bd9a57df-cf56-47b6-a880-03d002587dd5")
            Call CObj(New InputPort_d50in_PDI_Connection_State("d50in_PDI_Connection_State", Me, D)).SetStudioId("77bf00c4-e70f-42f2-ba47-6681eb2e9918")
            Call CObj(New InputOutputPort_p3inout("p3inout", Me, D)).SetStudioId("f69389ee-63ba-4a96-9eb3-71c5fc19557b")
            Call CObj(New OutputPort_P51out("P51out", Me, D)).SetStudioId("4f189910-a589-4d15-adef-8905eea31121")
           
    End Sub
End Class
End Namespace
