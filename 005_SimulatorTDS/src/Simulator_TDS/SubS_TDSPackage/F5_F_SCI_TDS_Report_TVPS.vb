' Defines the simulation core for F5 and the F5 device that owns it. F5.GetSimCore creates the
' core under the name "SubS_TDS.F5", and the core's constructor builds twelve typed ports.
' GetSimCore then fetches those ports back by name into the device's fields and registers the
' input signals allowed on five of them. Bind connects ports to other cores purely by name, so the
' strings here must match the names used on the F14, S2 and F1gen cores.
Imports SequenceMachine
Imports SMSupport
Imports SySimFWK
Imports Simulation_Package

Namespace Simulator_TDS.SubS_TDSPackage
Public Class F5_F_SCI_TDS_Report_TVPS_In_SubS_TDS
    Inherits OSimDeviceCore

    ''' <summary>
    ''' Clears earlier bindings first, so each call starts from none. For every core registered
    ''' under a name, the port of this core named by the first string is paired with that core's
    ''' port named by the second string. A name with no registered core yields no iterations, and
    ''' several matching cores are each bound.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim C As OSimDeviceCore = Nothing
        MyBase.UnBind()
        For Each C In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F14")
            ' The target name is p2in for F14 but P2in for S2; each is passed exactly as written.
            MyBase.BindPort(C, "P2out", "p2in", ErrList)
        Next
        For Each C In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.S2")
            MyBase.BindPort(C, "P2out", "P2in", ErrList)
        Next
        ' The bidirectional port is bound with BindIOPort rather than BindPort, and it uses the
        ' same name on both sides.
        For Each C In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1gen")
            MyBase.BindIOPort(C, "p3inout", "p3inout", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' D is handed to every port as its owner, and those port constructors take an F5, so the
    ''' object passed here must be an F5 at run time; F5.GetSimCore passes Me.
    ''' </summary>
    Public Sub New(N As String, D As F_SCI_TDS_Report_TVPS)
        ' The base constructor takes the device first and the name second, which is the reverse of
        ' this constructor's parameters.
        MyBase.New(D, N)
        MyBase.SetStudioId("0b7b2ca0-7d70-4ed4-8f50-bf8138dc1b0b")
        ' Ports are not kept in fields here. They are reached later only by the name string given
        ' to each one, so every string must equal the one later passed to GetInPorts, GetOutPorts
        ' or GetInOutPorts.
        Call CObj(New InputPort_d10in_Fillinglevel("d10in_Fillinglevel", Me, D)).SetStudioId("523ca06b-ddaa-412e-b7a5-1e530997d32c")
        Call CObj(New InputPort_d13in_Able_To_Be_Forced_To_Clear("d13in_Able_To_Be_Forced_To_Clear", Me, D)).SetStudioId("72f6109c-acdf-40d6-9c72-21883a76a048")
        Call CObj(New InputPort_d18in_Perform_FC_P_Or_FC_P_A("d18in_Perform_FC_P_Or_FC_P_A", Me, D)).SetStudioId("48caa31e-721f-4ac7-a1d8-b0f10b7abdf8")
        Call CObj(New InputPort_d19in_Process_State("d19in_Process_State", Me, D)).SetStudioId("1c6cf49e-154d-4e14-9975-c9a1f6bdb210")
        Call CObj(New InputPort_d50in_PDI_Connection_State("d50in_PDI_Connection_State", Me, D)).SetStudioId("8a2b18f8-f875-4cd1-8329-645a34c3c50b")
        Call CObj(New InputPort_d9in_Occupancy_Status("d9in_Occupancy_Status", Me, D)).SetStudioId("5de6ff62-0ffe-4f4a-855a-ca1c32457aab")
        Call CObj(New OutputPort_P2out("P2out", Me, D)).SetStudioId("5d11f283-9c1b-431d-a7f8-81925493259f")
        Call CObj(New InputOutputPort_p3inout("p3inout", Me, D)).SetStudioId("9824622c-d336-4def-898d-388aa651eed9")
        Call CObj(New InputPort_p6in("p6in", Me, D)).SetStudioId("97c3369b-a1c1-4bbf-a2d4-82c14c42507c")
        Call CObj(New InputPort_p7in("p7in", Me, D)).SetStudioId("4282fefd-938f-4406-ad73-9fb855a937dc")
        Call CObj(New InputPort_p86in("p86in", Me, D)).SetStudioId("b07efa99-12ef-4ea1-815d-a066b7081fe4")
        Call CObj(New InputPort_p87in("p87in", Me, D)).SetStudioId("6b4228b3-25c3-4b56-8521-1918bf5f006c")
    End Sub

    ''' <summary>
    ''' Each nested port class only fixes the value type it carries and the owner type; everything
    ''' else comes from the generic base port.
    ''' </summary>
    Public Class InputPort_d10in_Fillinglevel
        Inherits OInputPort(Of Integer)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d13in_Able_To_Be_Forced_To_Clear
        Inherits OInputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d18in_Perform_FC_P_Or_FC_P_A
        Inherits OInputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d19in_Process_State
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d50in_PDI_Connection_State
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d9in_Occupancy_Status
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_P2out
        Inherits OOutputPort(Of SCI_TDS_Report_TVPS)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' Before any binding happens, this side is marked for a conjugation check and set as not
    ''' conjugated; the check then applies to the pairing that Bind makes with F1gen's p3inout.
    ''' </summary>
    Public Class InputOutputPort_p3inout
        Inherits OInputOutputPort(Of F_SCI_Specific)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
            MyBase.SetNeedsConjugatedCheck(True)
            MyBase.SetConjugated(False)
        End Sub
    End Class

    Public Class InputPort_p6in
        Inherits OInputPort(Of Perform_UFL)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_p7in
        Inherits OInputPort(Of Request_Command_Rejected_ILS)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_p86in
        Inherits OInputPort(Of Report_Change_Trigger)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_p87in
        Inherits OInputPort(Of ReportReasonForFailure)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

''' <summary>
''' Exposed to the designer toolbox; connects the F_SCI_TDS_Report_TVPS behaviour to the simulator
''' through a core created on first request.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class F5
    Inherits F_SCI_TDS_Report_TVPS
    Implements OISimDevice
    Protected WithEvents SimCore As OSimDeviceCore

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "F5:F_SCI_TDS_Report_TVPS" Implements OISimDevice.SySimTooltip
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If (SimCore Is Nothing) Then
            SimCore = New F5_F_SCI_TDS_Report_TVPS_In_SubS_TDS("SubS_TDS.F5", Me)
            ' Same ancestor walk as in F4: any base-class property named SimCore receives this
            ' core.
            Dim t As Type = Me.GetType.BaseType
            Do While t IsNot Nothing
                Dim SimCoreProperty As Reflection.PropertyInfo = t.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                t = t.BaseType
            Loop
            Me.d10in_Fillinglevel = SimCore.GetInPorts("d10in_Fillinglevel")
            Me.d13in_Able_To_Be_Forced_To_Clear = SimCore.GetInPorts("d13in_Able_To_Be_Forced_To_Clear")
            Me.d18in_Perform_FC_P_Or_FC_P_A = SimCore.GetInPorts("d18in_Perform_FC_P_Or_FC_P_A")
            Me.d19in_Process_State = SimCore.GetInPorts("d19in_Process_State")
            Me.d50in_PDI_Connection_State = SimCore.GetInPorts("d50in_PDI_Connection_State")
            Me.d9in_Occupancy_Status = SimCore.GetInPorts("d9in_Occupancy_Status")
            Me.P2out = SimCore.GetOutPorts("P2out")
            ' The bidirectional port is fetched with GetInOutPorts, while the plain inputs use
            ' GetInPorts.
            Me.p3inout = SimCore.GetInOutPorts("p3inout")
            ' Allowed input signals are registered by identifier immediately after each port is
            ' fetched; p87in is the only port given two.
            Me.p3inout.AddAllowedInputSignal("1e4ea2a0-1465-4c1a-af7e-2fb5fab8bb47")
            Me.p6in = SimCore.GetInPorts("p6in")
            Me.p6in.AddAllowedInputSignal("f8ea58d0-533c-44ed-9dc4-878fc6e2e03b")
            Me.p7in = SimCore.GetInPorts("p7in")
            Me.p7in.AddAllowedInputSignal("fa56c8b2-a785-4aa9-9343-6ea6df8acb9a")
            Me.p86in = SimCore.GetInPorts("p86in")
            Me.p86in.AddAllowedInputSignal("e05eb385-2786-4931-97c1-59bf13ce7b6a")
            Me.p87in = SimCore.GetInPorts("p87in")
            Me.p87in.AddAllowedInputSignal("bfddaed9-182c-422d-bfaa-3aaff37a5092")
            Me.p87in.AddAllowedInputSignal("668aa211-f914-4622-8da8-e4b62af04e3f")
        End If
        Return SimCore
    End Function

    Private LastScanTime As TimeSpan
    ''' <summary>
    ''' Each simulation advance queues one step up to time Tm with a fresh Duration.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim D As New SMSupport.Duration
        SMQueueStep(Tm, D)
    End Sub

    ''' <summary>
    ''' Initialization and termination follow the core's run lifecycle: start calls SMGInitialize
    ''' with False, and end calls SMGTerminate.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class
End Namespace
