' Wraps the F_SCI_TDS_Report_TDP model as a simulation device. F12 is the component, and
' F12_F_SCI_TDS_Report_TDP_In_SubS_TDS is its core, with three String inputs, one in-out port and
' one output. GetSimCore builds the core once, shares it with every SimCore property up the base
' chain and copies the ports into inherited members. It also registers one allowed input signal on
' the in-out port. Bind pairs the in-out port with the same-named port on SubS_TDS.F1gen cores and
' sends the single output to cores named SubS_TDS.F14 and SubS_TDS.S4. Core events then drive the
' inherited state machine.
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class F12_F_SCI_TDS_Report_TDP_In_SubS_TDS
    Inherits OSimDeviceCore
    ' Input Port d50in_PDI_Connection_State 
    Public Class InputPort_d50in_PDI_Connection_State
            Inherits OInputPort(Of String)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F12)
                MyBase.New(N, Core, PortOwner)
            End Sub
    End Class

    ' Input Port d53in_Reported_TDP_Status 
    Public Class InputPort_d53in_Reported_TDP_Status
            Inherits OInputPort(Of String)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F12)
                MyBase.New(N, Core, PortOwner)
            End Sub
    End Class

    ' Input Port d54int_Reported_TDP_Direction 
    Public Class InputPort_d54int_Reported_TDP_Direction
            Inherits OInputPort(Of String)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F12)
                MyBase.New(N, Core, PortOwner)
            End Sub
    End Class

    ' InputOutputPort p3inout 
    Public Class InputOutputPort_p3inout
            Inherits OInputOutputPort(Of Simulation_Package.F_SCI_Specific)

            ''' <summary>
            ''' The port carries F_SCI_Specific values in both directions. It requests a conjugation
            ''' check while marking itself as not conjugated.
            ''' </summary>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F12)
                MyBase.New(N, Core, PortOwner)

                Rem Comment out the next to lines if InputOutputPort can not be conjugated

                SetNeedsConjugatedCheck(True)
                SetConjugated(False)
            End Sub
    End Class

    ' Output Port P52out 
    Public Class OutputPort_P52out
            Inherits OOutputPort(Of Simulation_Package.SCI_TDS_TDP)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F12)
                MyBase.New(N, Core, PortOwner)
            End Sub
    End Class

    ''' <summary>
    ''' After UnBind clears old links, p3inout is bound with BindIOPort and P52out with BindPort.
    ''' P52out appears in two loops, so one output feeds the p52in port of each F14 core and the
    ''' P52in port of each S4 core. For example, one F14 core and two S4 cores give three links.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim _core As OSimDeviceCore = Nothing
        UnBind()
        Rem --------------------------------------------------------------
        For Each _core In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1gen")
            BindIOPort(_core, "p3inout", "p3inout", ErrList)
        Next
        Rem --------------------------------------------------------------
        For Each _core In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F14")
            BindPort(_core, "P52out", "p52in", ErrList)
        Next
        Rem --------------------------------------------------------------
        For Each _core In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S4")
            BindPort(_core, "P52out", "P52in", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' As in the other cores, the base gets the component first and then the name, and each port is
    ''' created on this core with the component D as owner.
    ''' </summary>
    Public Sub New(N As String, D As Simulation_Package.F_SCI_TDS_Report_TDP)
        MyBase.New(D, N)
        SetStudioId("21fa448f-08da-4291-8625-b0821bf95e42")

        Rem Create the Port d50in_PDI_Connection_State 
        Call New InputPort_d50in_PDI_Connection_State("d50in_PDI_Connection_State", Me, D).SetStudioId("e80c4d2f-95bb-4001-ab33-84649fafdc72")
        Call New InputPort_d53in_Reported_TDP_Status("d53in_Reported_TDP_Status", Me, D).SetStudioId("7bc4c732-af2e-4a59-be05-ddd18b3f2688")
        Call New InputPort_d54int_Reported_TDP_Direction("d54int_Reported_TDP_Direction", Me, D).SetStudioId("836ff327-5f9a-4b2a-a923-7459fd013e0c")
        Call New InputOutputPort_p3inout("p3inout", Me, D).SetStudioId("515a4791-923d-4ca7-8cd4-079b873cf9de")
        Call New OutputPort_P52out("P52out", Me, D).SetStudioId("bb4e705f-35a5-436c-ad4d-3b23d02dfbca")
    End Sub
End Class

' Class F12 of Package Simulator_TDS.SubS_TDSPackage
<System.ComponentModel.ToolboxItem(True)>
Public Class F12
    Inherits Simulation_Package.F_SCI_TDS_Report_TDP
    Implements OISimDevice
    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "F12:F_SCI_TDS_Report_TDP"

    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The core is named SubS_TDS.F12, and the port lookups below depend on it being built
            ' first.
            SimCore = New F12_F_SCI_TDS_Report_TDP_In_SubS_TDS("SubS_TDS.F12", Me)

            ' Puts the same core on every SimCore property found from the direct base type upward,
            ' so base-class code shares it.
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
            d50in_PDI_Connection_State = SimCore.GetInPorts("d50in_PDI_Connection_State")
            d53in_Reported_TDP_Status = SimCore.GetInPorts("d53in_Reported_TDP_Status")
            d54int_Reported_TDP_Direction = SimCore.GetInPorts("d54int_Reported_TDP_Direction")
            ' The in-out port is fetched with GetInOutPorts rather than GetInPorts. The
            ' allowed-signal identifier can only be added after this assignment, because p3inout
            ' is not set before it.
            p3inout = SimCore.GetInOutPorts("p3inout")
            p3inout.AddAllowedInputSignal("1e4ea2a0-1465-4c1a-af7e-2fb5fab8bb47")
            P52out = SimCore.GetOutPorts("P52out")
        End If
        Return SimCore
    End Function

    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Each advance passes Tm and a new Duration to SMQueueStep. The start and end events below
    ''' call SMGInitialize(False) and SMGTerminate.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim _D As New SMSupport.Duration
        SMQueueStep(Tm, _D)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub

End Class
End Namespace
