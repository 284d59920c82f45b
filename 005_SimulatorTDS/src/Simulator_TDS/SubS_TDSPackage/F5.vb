' Defines the SubS_TDS.F5 device on both sides of the framework boundary.
' F5_F_SCI_TDS_Report_TVPS_In_SubS_TDS is the core: its constructor creates every port, and Bind
' connects its P2out output and p3inout port to peer cores found by name. F5 is the device class:
' GetSimCore creates that core once, shares it with ancestor types, fetches the ports back by name
' and limits which signals some of them accept. Ports are linked only through their name strings,
' so the names in the constructor, in Bind and in GetSimCore must agree.
Imports System.ComponentModel
Imports SySimFWK
Imports Simulation_Package

Namespace Simulator_TDS.SubS_TDSPackage
Public Class F5_F_SCI_TDS_Report_TVPS_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim Peer As SySimFWK.OSimDeviceCore = Nothing
        ' Existing bindings are cleared first, so a repeated Bind rebuilds the connections instead
        ' of adding to them.
        MyBase.UnBind()
        ' Each loop binds to every core registered under the name. No match leaves the port
        ' unbound, and several matches fan it out. As F6's Bind and F4's lookup show, the first
        ' port name belongs to this core and the second to the peer. Problems are collected in
        ' ErrList.
        For Each Peer In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F14")
            MyBase.BindPort(Peer, "P2out", "p2in", ErrList)
        Next
        For Each Peer In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.S2")
            ' The peer port names differ in case (p2in for F14, P2in for S2) and are passed
            ' exactly as written.
            MyBase.BindPort(Peer, "P2out", "P2in", ErrList)
        Next
        For Each Peer In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1gen")
            ' p3inout is bound with BindIOPort to the peer's port of the same name.
            MyBase.BindIOPort(Peer, "p3inout", "p3inout", ErrList)
        Next
    End Sub

    Public Sub New(N As String, D As Simulation_Package.F_SCI_TDS_Report_TVPS)
        ' The base constructor takes the owner device first and the core name second, the reverse
        ' of this constructor's parameter order.
        MyBase.New(D, N)
        MyBase.SetStudioId("0b7b2ca0-7d70-4ed4-8f50-bf8138dc1b0b")
        ' Port is declared as Object, so each SetStudioId call is resolved at run time. The port
        ' instances are not kept here; F5.GetSimCore later retrieves them by the name string given
        ' here.
        Dim Port As Object = New InputPort_d10in_Fillinglevel("d10in_Fillinglevel", Me, D)
        Port.SetStudioId("523ca06b-ddaa-412e-b7a5-1e530997d32c")
        Port = New InputPort_d13in_Able_To_Be_Forced_To_Clear("d13in_Able_To_Be_Forced_To_Clear", Me, D)
        Port.SetStudioId("72f6109c-acdf-40d6-9c72-21883a76a048")
        Port = New InputPort_d18in_Perform_FC_P_Or_FC_P_A("d18in_Perform_FC_P_Or_FC_P_A", Me, D)
        Port.SetStudioId("48caa31e-721f-4ac7-a1d8-b0f10b7abdf8")
        Port = New InputPort_d19in_Process_State("d19in_Process_State", Me, D)
        Port.SetStudioId("1c6cf49e-154d-4e14-9975-c9a1f6bdb210")
        Port = New InputPort_d50in_PDI_Connection_State("d50in_PDI_Connection_State", Me, D)
        Port.SetStudioId("8a2b18f8-f875-4cd1-8329-645a34c3c50b")
        Port = New InputPort_d9in_Occupancy_Status("d9in_Occupancy_Status", Me, D)
        Port.SetStudioId("5de6ff62-0ffe-4f4a-855a-ca1c32457aab")
        Port = New OutputPort_P2out("P2out", Me, D)
        Port.SetStudioId("5d11f283-9c1b-431d-a7f8-81925493259f")
        Port = New InputOutputPort_p3inout("p3inout", Me, D)
        Port.SetStudioId("9824622c-d336-4def-898d-388aa651eed9")
        Port = New InputPort_p6in("p6in", Me, D)
        Port.SetStudioId("97c3369b-a1c1-4bbf-a2d4-82c14c42507c")
        Port = New InputPort_p7in("p7in", Me, D)
        Port.SetStudioId("4282fefd-938f-4406-ad73-9fb855a937dc")
        Port = New InputPort_p86in("p86in", Me, D)
        Port.SetStudioId("b07efa99-12ef-4ea1-815d-a066b7081fe4")
        Port = New InputPort_p87in("p87in", Me, D)
        Port.SetStudioId("6b4228b3-25c3-4b56-8521-1918bf5f006c")
    End Sub

    Public Class InputPort_d10in_Fillinglevel
        Inherits SySimFWK.OInputPort(Of Integer)
        ''' <summary>
        ''' PortOwner is typed F5, while the core constructor passes D, which is declared as the
        ''' base device type. The owner handed to the core must therefore be an F5 at run time,
        ''' which F5.GetSimCore ensures by passing Me.
        ''' </summary>
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d13in_Able_To_Be_Forced_To_Clear
        Inherits SySimFWK.OInputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d18in_Perform_FC_P_Or_FC_P_A
        Inherits SySimFWK.OInputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d19in_Process_State
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d50in_PDI_Connection_State
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d9in_Occupancy_Status
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_P2out
        Inherits SySimFWK.OOutputPort(Of Simulation_Package.SCI_TDS_Report_TVPS)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputOutputPort_p3inout
        Inherits SySimFWK.OInputOutputPort(Of Simulation_Package.F_SCI_Specific)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
            ' p3inout is the only port of this device given conjugation settings: it requests a
            ' conjugation check and is marked as not conjugated.
            MyBase.SetNeedsConjugatedCheck(True)
            MyBase.SetConjugated(False)
        End Sub
    End Class

    Public Class InputPort_p6in
        Inherits SySimFWK.OInputPort(Of Simulation_Package.Perform_UFL)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_p7in
        Inherits SySimFWK.OInputPort(Of Simulation_Package.Request_Command_Rejected_ILS)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_p86in
        Inherits SySimFWK.OInputPort(Of Simulation_Package.Report_Change_Trigger)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_p87in
        Inherits SySimFWK.OInputPort(Of Simulation_Package.ReportReasonForFailure)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class

<Global.System.ComponentModel.ToolboxItem(True)>
Partial Public Class F5
    Inherits Simulation_Package.F_SCI_TDS_Report_TVPS    'User has to provide Base class implementation
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <Category("SySim")> <Description("Control Tooltip")>
    Public Property SySimTooltip As String = "F5:F_SCI_TDS_Report_TVPS"

    Dim LastScanTime As TimeSpan    'Last sampling time

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The core is created once and cached. Bind methods search with GetAllSimCoreNamed by
            ' names like this one, as F6's core does for SubS_TDS.F4.
            SimCore = New F5_F_SCI_TDS_Report_TVPS_In_SubS_TDS("SubS_TDS.F5", Me)

            ' For base class.
            Dim baseType1 As Type = Me.GetType()
            Dim baseType As Type = baseType1.BaseType
            ' Assigns the same core to each ancestor that declares a SimCore property, so
            ' base-class code and this class work on one core.
            While baseType IsNot Nothing
                Dim pi As Reflection.PropertyInfo = baseType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or
                                                               Reflection.BindingFlags.Instance)
                If pi IsNot Nothing Then
                    pi.SetValue(Me, SimCore, Nothing)
                End If
                baseType = baseType.BaseType
            End While

            ' Set references to the ports
            d10in_Fillinglevel = SimCore.GetInPorts("d10in_Fillinglevel")
            d13in_Able_To_Be_Forced_To_Clear = SimCore.GetInPorts("d13in_Able_To_Be_Forced_To_Clear")
            d18in_Perform_FC_P_Or_FC_P_A = SimCore.GetInPorts("d18in_Perform_FC_P_Or_FC_P_A")
            d19in_Process_State = SimCore.GetInPorts("d19in_Process_State")
            d50in_PDI_Connection_State = SimCore.GetInPorts("d50in_PDI_Connection_State")
            d9in_Occupancy_Status = SimCore.GetInPorts("d9in_Occupancy_Status")
            P2out = SimCore.GetOutPorts("P2out")
            p3inout = SimCore.GetInOutPorts("p3inout")
            ' Each AddAllowedInputSignal call adds one signal id to the set the port accepts.
            ' p3inout, p6in, p7in and p86in get one id each, p87in gets two, and the d-prefixed
            ' value ports get none.
            p3inout.AddAllowedInputSignal("1e4ea2a0-1465-4c1a-af7e-2fb5fab8bb47")
            p6in = SimCore.GetInPorts("p6in")
            p6in.AddAllowedInputSignal("f8ea58d0-533c-44ed-9dc4-878fc6e2e03b")
            p7in = SimCore.GetInPorts("p7in")
            p7in.AddAllowedInputSignal("fa56c8b2-a785-4aa9-9343-6ea6df8acb9a")
            p86in = SimCore.GetInPorts("p86in")
            p86in.AddAllowedInputSignal("e05eb385-2786-4931-97c1-59bf13ce7b6a")
            p87in = SimCore.GetInPorts("p87in")
            p87in.AddAllowedInputSignal("bfddaed9-182c-422d-bfaa-3aaff37a5092")
            p87in.AddAllowedInputSignal("668aa211-f914-4622-8da8-e4b62af04e3f")

        End If
        Return SimCore
    End Function


    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo

        ' A freshly constructed Duration is queued as the step towards the target time Tm.
        Dim Fixed_Step As SMSupport.Duration = New SMSupport.Duration()
        SMQueueStep(Tm, Fixed_Step)

    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        ' Runs on each simulation start, raised through the core assigned in GetSimCore;
        ' OnSimulationEnd pairs it with SMGTerminate.
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub

End Class
End Namespace
