' Builds the simulation core for the Block2 device and links it into the SubS_LS_SR model. The
' core's constructor registers six named ports. Block2.GetSimCore creates that core on its first
' call and fetches the same ports back by name, so the name strings must match on both sides. Bind
' then connects the two in-out ports to cores found by name, including the core that Block3
' registers as SubS_LS_SR.Block3. Core start, advance and end events are passed on to
' SMGInitialize, SMQueueStep and SMGTerminate.
Imports SMSupport
Imports SySimFWK
Imports System
Imports NEW_Simulator_LS.Simulation_Package
Imports System.Reflection


Namespace NEW_Simulator_LS.SubS_LS_SRPackage

    Public Class Block2_F_SCI_LS_Report_In_SubS_LS_SR
        Inherits OSimDeviceCore

        ''' <summary>
        ''' The second argument names the port on this core and the third the port on the found
        ''' core, as the P2out to P2in pair shows. UnBind is called first so each Bind starts from
        ''' the unbound state.
        ''' </summary>
        Overrides Sub Bind(ErrList As OErrorList)

            Dim ABlk As OSimDeviceCore = Nothing
            UnBind()
            ' Every core registered under this name is bound, so no match yields no link from this
            ' loop and several matches yield several.
            For Each ABlk In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Block3")
                BindIOPort(ABlk, "P2out", "P2in", ErrList)
            Next

            For Each ABlk In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.F_SCI_Gen")
                BindIOPort(ABlk, "p3inout", "p3inout", ErrList)
            Next
        End Sub

        ''' <summary>
        ''' The base constructor takes the device and the name in reverse order. Ports are built
        ''' with Me as their core and kept in no field here, so GetSimCore must later ask for them
        ''' by identical names.
        ''' </summary>
        Sub New(N As String, D As F_SCI_LS_Report)
            MyBase.New(D, N)
            'vb2ds Do NOT execute OnAssignParameters()
            SetStudioId("833b345b-becf-4936-9aa1-dec6488b907c")
            ' DirectCast throws unless D is a Block2, which holds when Block2.GetSimCore passes
            ' Me.
            Dim Dev As Block2 = DirectCast(D, Block2)
            ' IP is typed Object, so SetStudioId is late bound and one variable can hold both
            ' input and in-out ports.
            Dim IP As Object = New InputPort_d19in_Observed_Signal_Aspect("d19in_Observed_Signal_Aspect", Me, Dev)
            IP.SetStudioId("2f205325-e7f4-418d-8d4d-7433b8fb3fc4")
            IP = New InputPort_d20in_Observed_Intentionally_Dark("d20in_Observed_Intentionally_Dark", Me, Dev)
            IP.SetStudioId("9297bbbb-bab5-40c0-bee7-0f70ebbb8bb0")
            IP = New InputPort_d21in_Observed_Luminosity("d21in_Observed_Luminosity", Me, Dev)
            IP.SetStudioId("d2ec80fa-c3ae-4ea7-aa66-55d583b8ec06")
            IP = New InputPort_d50in_PDI_Connection_State("d50in_PDI_Connection_State", Me, Dev)
            IP.SetStudioId("edd64f36-f42e-47c1-be92-b7dd406852c4")
            ' Only P2out and p3inout are connected by Bind; the four input ports above get no
            ' links from this file.
            IP = New InputOutputPort_P2out("P2out", Me, Dev)
            IP.SetStudioId("599af2cd-78b3-4ec9-8508-5598e57b4ae5")
            IP = New InputOutputPort_p3inout("p3inout", Me, Dev)
            IP.SetStudioId("902ca107-7baf-448f-b5a9-a531e2b626d3")
        End Sub
        Public Class InputPort_d19in_Observed_Signal_Aspect
            Inherits OInputPort(Of String)
            Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block2)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class InputPort_d20in_Observed_Intentionally_Dark
            Inherits OInputPort(Of Boolean)
            Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block2)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class InputPort_d21in_Observed_Luminosity
            Inherits OInputPort(Of String)
            Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block2)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class InputPort_d50in_PDI_Connection_State
            Inherits OInputPort(Of String)
            Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block2)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class InputOutputPort_P2out
            Inherits OInputOutputPort(Of SCI_LS_1)
            Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block2)
                MyBase.New(N, Core, PortOwner)
                SetNeedsConjugatedCheck(True)
                SetConjugated(False)
            End Sub
        End Class
        Public Class InputOutputPort_p3inout
            Inherits OInputOutputPort(Of F_SCI_Specific)
            Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block2)
                MyBase.New(N, Core, PortOwner)
                SetNeedsConjugatedCheck(True)
                SetConjugated(False)
            End Sub
        End Class

    End Class


    '*****************************************************************
    '*****************************************************************
    '***  Do NOT Change anything below this comment
    '***  This part may be re-generated at any time and any change 
    '***  will be lost
    '*****************************************************************
    '*****************************************************************
    <System.ComponentModel.ToolboxItem(True)>
    Public Class Block2
        Inherits F_SCI_LS_Report
        Implements OISimDevice

        ''' <summary>
        ''' Stays Nothing until the first GetSimCore call, so the WithEvents handlers below receive
        ''' no events before then.
        ''' </summary>
        Protected WithEvents SimCore As OSimDeviceCore

        <ComponentModel.Category("SySim")>
        <ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String = "Block2:F_SCI_LS_Report"

        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Block2_F_SCI_LS_Report_In_SubS_LS_SR("SubS_LS_SR.Block2", Me)

                Dim T As Type = Me.GetType
                Dim BT As Type = T.BaseType
                ' Assigns the same core to any SimCore instance property on every base type up to
                ' Object, whether public or not and matched ignoring case.
                Do Until BT Is Nothing
                    Dim Prop As PropertyInfo = BT.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance)
                    If Prop IsNot Nothing Then Prop.SetValue(Me, SimCore, Nothing)
                    BT = BT.BaseType
                Loop

                d19in_Observed_Signal_Aspect = SimCore.GetInPorts("d19in_Observed_Signal_Aspect")
                d20in_Observed_Intentionally_Dark = SimCore.GetInPorts("d20in_Observed_Intentionally_Dark")
                d21in_Observed_Luminosity = SimCore.GetInPorts("d21in_Observed_Luminosity")
                d50in_PDI_Connection_State = SimCore.GetInPorts("d50in_PDI_Connection_State")
                P2out = SimCore.GetInOutPorts("P2out")
                p3inout = SimCore.GetInOutPorts("p3inout")
                ' The allowed signal is added on the fetched port, once per core, since this block
                ' runs only while SimCore is still Nothing.
                p3inout.AddAllowedInputSignal("1e4ea2a0-1465-4c1a-af7e-2fb5fab8bb47")
            End If
            Return SimCore
        End Function

        Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
            Dim D As New Duration 'Will remain 0, and it should. For real dt>0, is impossible.
            SMQueueStep(Tm, D)
        End Sub
        Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            SMGInitialize(False)
        End Sub
        Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            SMGTerminate()
        End Sub
        Dim LastScanTime As TimeSpan

    End Class
End Namespace
