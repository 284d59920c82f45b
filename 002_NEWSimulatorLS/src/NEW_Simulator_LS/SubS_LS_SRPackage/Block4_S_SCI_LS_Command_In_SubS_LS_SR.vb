' Builds the simulation core for the Block4 device in the SubS_LS_SR model. The constructor
' registers six input ports and one output port by name. Block4.GetSimCore creates the core on its
' first call as SubS_LS_SR.Block4 and fetches the same ports back into the device by those names.
' Bind links only the output P1out, to P1in on the core named SubS_LS_SR.Block1. Core start,
' advance and end events are passed on to SMGInitialize, SMQueueStep and SMGTerminate.
Imports SMSupport
Imports SySimFWK
Imports System
Imports NEW_Simulator_LS.Simulation_Package
Imports System.Reflection


Namespace NEW_Simulator_LS.SubS_LS_SRPackage

    Public Class Block4_S_SCI_LS_Command_In_SubS_LS_SR
        Inherits OSimDeviceCore

        ''' <summary>
        ''' UnBind runs first so each Bind starts unbound. BindPort takes this core's port name
        ''' before the found core's port name.
        ''' </summary>
        Overrides Sub Bind(ErrList As OErrorList)

            Dim ABlk As OSimDeviceCore = Nothing
            UnBind()
            ' Every core registered under this name is bound, so no match gives no link and
            ' several matches give several.
            For Each ABlk In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Block1")
                BindPort(ABlk, "P1out", "P1in", ErrList)
            Next
        End Sub

        ''' <summary>
        ''' Each port is built with Me as its core and kept in no field here, so GetSimCore must
        ''' request it by the identical name.
        ''' </summary>
        Sub New(N As String, D As S_SCI_LS_Command)
            MyBase.New(D, N)
            'vb2ds Do NOT execute OnAssignParameters()
            SetStudioId("3ba7d34d-a46d-4548-bac9-c365580202ea")
            ' DirectCast throws unless D is a Block4, which holds when Block4.GetSimCore passes
            ' Me.
            Dim Dev As Block4 = DirectCast(D, Block4)
            ' IP is typed Object, so SetStudioId is late bound; the variable also receives the
            ' output port P1out.
            Dim IP As Object = New InputPort_d23in_Signal_Aspect("d23in_Signal_Aspect", Me, Dev)
            IP.SetStudioId("966c7ce3-f565-4276-b0a2-cf5edde64706")
            IP = New InputPort_d24in_Intentionally_Dark("d24in_Intentionally_Dark", Me, Dev)
            IP.SetStudioId("bcd90b45-b815-419d-8cb9-fe066f79def9")
            IP = New InputPort_d25in_Luminosity("d25in_Luminosity", Me, Dev)
            IP.SetStudioId("885b7827-28d4-4462-ba71-ddcb3354a407")
            IP = New InputPort_d9_PDI_Connection_State("d9_PDI_Connection_State", Me, Dev)
            IP.SetStudioId("35bb9bd1-0caa-418a-a585-77d826aa7778")
            ' P1out is the only port Bind connects; the six input ports get no links from this
            ' file.
            IP = New OutputPort_P1out("P1out", Me, Dev)
            IP.SetStudioId("afa57b41-645d-4aaf-bbc4-f40c73c33c76")
            ' The t-prefixed inputs carry PulsedIn values, unlike the String and Boolean
            ' d-prefixed inputs above.
            IP = New InputPort_t23in_Signal_Aspect("t23in_Signal_Aspect", Me, Dev)
            IP.SetStudioId("1c265051-6a61-4d78-964e-d87a3cc3dd27")
            IP = New InputPort_t25in_Luminosity("t25in_Luminosity", Me, Dev)
            IP.SetStudioId("19090f72-fb16-409f-b882-6986e2bedcc3")
        End Sub

        Public Class InputPort_d23in_Signal_Aspect
            Inherits OInputPort(Of String)
            Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block4)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class InputPort_d24in_Intentionally_Dark
            Inherits OInputPort(Of Boolean)
            Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block4)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class InputPort_d25in_Luminosity
            Inherits OInputPort(Of String)
            Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block4)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class InputPort_d9_PDI_Connection_State
            Inherits OInputPort(Of String)
            Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block4)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class OutputPort_P1out
            Inherits OOutputPort(Of SCI_LS_2)
            Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block4)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class InputPort_t23in_Signal_Aspect
            Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block4)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class InputPort_t25in_Luminosity
            Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block4)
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
    Public Class Block4
        Inherits S_SCI_LS_Command
        Implements OISimDevice

        ''' <summary>
        ''' Stays Nothing until the first GetSimCore call, so the WithEvents handlers below get no
        ''' events before then.
        ''' </summary>
        Protected WithEvents SimCore As OSimDeviceCore

        <ComponentModel.Category("SySim")>
        <ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String = "Block4:S_SCI_LS_Command"

        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Block4_S_SCI_LS_Command_In_SubS_LS_SR("SubS_LS_SR.Block4", Me)

                Dim T As Type = Me.GetType
                Dim BT As Type = T.BaseType
                ' Gives this core to any SimCore instance property on every base type up to
                ' Object, whether public or not and matched ignoring case, so base-type code sees
                ' the same core.
                Do Until BT Is Nothing
                    Dim Prop As PropertyInfo = BT.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance)
                    If Prop IsNot Nothing Then Prop.SetValue(Me, SimCore, Nothing)
                    BT = BT.BaseType
                Loop

                ' These lookups succeed only because the constructor registered ports under
                ' exactly these names. Unlike Block2 and Block3, no allowed input signals are
                ' added here.
                d23in_Signal_Aspect = SimCore.GetInPorts("d23in_Signal_Aspect")
                d24in_Intentionally_Dark = SimCore.GetInPorts("d24in_Intentionally_Dark")
                d25in_Luminosity = SimCore.GetInPorts("d25in_Luminosity")
                d9_PDI_Connection_State = SimCore.GetInPorts("d9_PDI_Connection_State")
                P1out = SimCore.GetOutPorts("P1out")
                t23in_Signal_Aspect = SimCore.GetInPorts("t23in_Signal_Aspect")
                t25in_Luminosity = SimCore.GetInPorts("t25in_Luminosity")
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
        ''' <summary>
        ''' Start and end events reach SMGInitialize and SMGTerminate only after GetSimCore has
        ''' assigned SimCore.
        ''' </summary>
        Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            SMGInitialize(False)
        End Sub
        Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            SMGTerminate()
        End Sub
        Dim LastScanTime As TimeSpan

    End Class

End Namespace
