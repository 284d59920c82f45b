' Builds the simulation core for the Block3 device in the SubS_LS_SR model. Its constructor
' registers three output ports and two input ports by name. Block3.GetSimCore creates the core on
' its first call under the name SubS_LS_SR.Block3, which Block2's Bind looks up to link its P2out
' to P2in here. Bind sends each of the three output ports to its own named core. Core start,
' advance and end events are passed on to SMGInitialize, SMQueueStep and SMGTerminate.
Imports SMSupport
Imports SySimFWK
Imports System
Imports NEW_Simulator_LS.Simulation_Package
Imports System.Reflection


Namespace NEW_Simulator_LS.SubS_LS_SRPackage

    Public Class Block3_S_SCI_LS_Receive_In_SubS_LS_SR
        Inherits OSimDeviceCore

        ''' <summary>
        ''' Links this core's named output port (the second argument) to a port on each core found
        ''' by name (the third argument). UnBind runs first so each Bind starts unbound.
        ''' </summary>
        Overrides Sub Bind(ErrList As OErrorList)

            Dim ABlk As OSimDeviceCore = Nothing
            UnBind()
            For Each ABlk In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Out_BL4_DT7_1")
                BindPort(ABlk, "d26out_Signal_Aspect", "inp", ErrList)
            Next

            ' Each output goes to a different core, so a core name with no match leaves only that
            ' one output unlinked.
            For Each ABlk In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Out_BL4_DT7_2")
                BindPort(ABlk, "d27out_Intentionally_Dark", "Inp", ErrList)
            Next

            For Each ABlk In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Out_BL4_DT8")
                BindPort(ABlk, "d28out_Luminosity", "inp", ErrList)
            Next

        End Sub

        ''' <summary>
        ''' Ports are built with Me as their core and the device as owner. They are kept in no field
        ''' here, so GetSimCore later fetches them by exactly these names.
        ''' </summary>
        Sub New(N As String, D As S_SCI_LS_Receive)
            MyBase.New(D, N)
            'vb2ds Do NOT execute OnAssignParameters()
            SetStudioId("f81a6563-92b4-4752-a16f-b284cabcf54e")
            ' DirectCast throws unless D is a Block3, which holds when Block3.GetSimCore passes
            ' Me.
            Dim Dev As Block3 = DirectCast(D, Block3)
            ' OP is typed Object, so SetStudioId is late bound; the same variable also receives
            ' the two input ports below.
            Dim OP As Object = New OutputPort_d26out_Signal_Aspect("d26out_Signal_Aspect", Me, Dev)
            OP.SetStudioId("8f8ce6f6-29c8-461b-85ed-081362c6e66e")
            OP = New OutputPort_d27out_Intentionally_Dark("d27out_Intentionally_Dark", Me, Dev)
            OP.SetStudioId("cd9a5ec6-922d-4b89-8600-8fc97f481836")
            OP = New OutputPort_d28out_Luminosity("d28out_Luminosity", Me, Dev)
            OP.SetStudioId("bf6d7cb0-f4a6-496b-99b4-9b108c58c47d")
            OP = New InputPort_d9_PDI_Connection_State("d9_PDI_Connection_State", Me, Dev)
            OP.SetStudioId("1576bf5b-46bb-4fd2-802f-feb50a82b7bb")
            ' P2in is not bound by this core's Bind; its link comes from Block2's Bind, which
            ' targets it by name.
            OP = New InputPort_P2in("P2in", Me, Dev)
            OP.SetStudioId("6f63f5da-00df-4136-89ee-34fec54fab2a")
        End Sub

        Public Class OutputPort_d26out_Signal_Aspect
            Inherits OOutputPort(Of String)
            Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class OutputPort_d27out_Intentionally_Dark
            Inherits OOutputPort(Of Boolean)
            Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class OutputPort_d28out_Luminosity
            Inherits OOutputPort(Of String)
            Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class InputPort_d9_PDI_Connection_State
            Inherits OInputPort(Of String)
            Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class InputPort_P2in
            Inherits OInputPort(Of SCI_LS_1)
            Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block3)
                MyBase.New(N, Core, PortOwner)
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
    Public Class Block3
        Inherits S_SCI_LS_Receive
        Implements OISimDevice

        ''' <summary>
        ''' Stays Nothing until the first GetSimCore call, so the WithEvents handlers below get no
        ''' events before then.
        ''' </summary>
        Protected WithEvents SimCore As OSimDeviceCore

        <ComponentModel.Category("SySim")>
        <ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String = "Block3:S_SCI_LS_Receive"

        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Block3_S_SCI_LS_Receive_In_SubS_LS_SR("SubS_LS_SR.Block3", Me)

                Dim T As Type = Me.GetType
                Dim BT As Type = T.BaseType
                ' Assigns this core to any SimCore instance property on every base type up to
                ' Object, whether public or not and matched ignoring case.
                Do Until BT Is Nothing
                    Dim Prop As PropertyInfo = BT.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance)
                    If Prop IsNot Nothing Then Prop.SetValue(Me, SimCore, Nothing)
                    BT = BT.BaseType
                Loop

                d26out_Signal_Aspect = SimCore.GetOutPorts("d26out_Signal_Aspect")
                d27out_Intentionally_Dark = SimCore.GetOutPorts("d27out_Intentionally_Dark")
                d28out_Luminosity = SimCore.GetOutPorts("d28out_Luminosity")
                d9_PDI_Connection_State = SimCore.GetInPorts("d9_PDI_Connection_State")
                P2in = SimCore.GetInPorts("P2in")
                ' Two allowed input signals are registered on P2in after it is fetched from the
                ' core, once per core.
                P2in.AddAllowedInputSignal("e1299b18-fef4-4c6a-894e-63a188778481")
                P2in.AddAllowedInputSignal("c2b47bb3-0345-44f5-b510-c48be693142f")
            End If
            Return SimCore
        End Function

        ''' <summary>
        ''' Each advance event passes the target time Tm and a default Duration to SMQueueStep.
        ''' </summary>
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
