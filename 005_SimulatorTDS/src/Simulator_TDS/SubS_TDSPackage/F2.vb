' Wires the F2 receive device into the SubS_TDS simulation. F2_F_SCI_TDS_Receive_In_SubS_TDS
' creates one typed input, P1in, and one output, p90out. Its Bind routes p90out into the p90in
' port of every SubS_TDS.F3 core. F2 builds that core lazily in GetSimCore, shares it with any
' inherited SimCore property, fetches both ports by name and limits P1in to four signal ids. The
' core's events then drive the inherited state machine.
Imports System.Reflection
Imports SySimFWK
Imports Simulation_Package
Imports Simulator_TDS

Namespace Simulator_TDS.SubS_TDSPackage

Public Class F2_F_SCI_TDS_Receive_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim TargetCore As OSimDeviceCore = Nothing
        ' Clears earlier bindings, so a repeated Bind starts again from no connections.
        MyBase.UnBind()
        ' Every core registered as SubS_TDS.F3 receives p90out on its p90in; if none is
        ' registered, nothing is bound.
        For Each TargetCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F3")
            MyBase.BindPort(TargetCore, "p90out", "p90in", ErrList)
        Next
    End Sub

    Public Sub New(ByVal N As String, ByVal D As F_SCI_TDS_Receive)
        ' The device comes first and the name second, the reverse of this constructor's parameter
        ' order.
        MyBase.New(D, N)
        MyBase.SetStudioId("3325dcf7-cfa6-42f3-8b12-ef89442f8460")
        Dim Port As Object = New InputPort_P1in("P1in", Me, D)
        Port.SetStudioId("d8901514-ccc8-4eb9-af13-4bcb13fec5b0")
        Port = New OutputPort_p90out("p90out", Me, D)
        Port.SetStudioId("df0679b1-41ed-41c9-99ef-71e7dc6d5b84")
    End Sub

    'Inner classes creating the input/output ports
    Public Class InputPort_P1in
        Inherits OInputPort(Of Simulation_Package.SCI_TDS_Command_TVPS)
        Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class OutputPort_p90out
        Inherits OOutputPort(Of Simulation_Package.Request_Commands)
        Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class

''' <summary> This process realizes the reception of the commands TVPS,
'''           CRETE information, TRAIN data, POINT data, SIGNAL data and
'''           ROUTE data.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class F2
    Inherits F_SCI_TDS_Receive
    Implements OISimDevice

#Region "Core Creation / Initialization / Scheduling"
    ''' <summary>
    ''' Assigned in GetSimCore; being WithEvents, that assignment attaches the handlers below.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore
    Dim _SySimTooltip As String = "F2" & ":" & "F_SCI_TDS_Receive"

    ''' <summary>
    '''    <para>
    '''       Control Tooltip
    '''    </para>
    ''' </summary>
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Creates the core only on the first call; later calls return the same instance.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New F2_F_SCI_TDS_Receive_In_SubS_TDS("SubS_TDS.F2", Me)
            Dim mytype As Type = Me.[GetType]()
            Dim parenttype As Type = Nothing
            parenttype = mytype.BaseType
            ' Writes the core into any ancestor SimCore property, matched case-insensitively and
            ' whatever its visibility.
            While parenttype IsNot Nothing
                Dim p As PropertyInfo = parenttype.GetProperty("SimCore", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase)
                If p IsNot Nothing Then
                    p.SetValue(Me, SimCore, Nothing)
                End If
                'ok do it for all available base classs with same name
                parenttype = parenttype.BaseType
            End While

            P1in = SimCore.GetInPorts("P1in")
            ' P1in accepts only these four signal ids, which are used as given.
            P1in.AddAllowedInputSignal("ec572f37-b79f-4068-be24-d3eb80835a9d")
            P1in.AddAllowedInputSignal("15c72a1d-fdab-414e-a1cd-63bc15c7cac3")
            P1in.AddAllowedInputSignal("d24dbc0f-b2ad-4141-9b1e-49e6a90aea78")
            P1in.AddAllowedInputSignal("6acf8bb8-a3cf-48f4-9b6a-f6c98c12480a")
            p90out = SimCore.GetOutPorts("p90out")
        End If
        Return SimCore
    End Function

    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim dT As New SMSupport.Duration
        ' Queues one state-machine step for time Tm, passing a new default Duration.
        SMQueueStep(Tm, dT)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
#End Region
End Class
End Namespace
