' Links the SCI LC receive block to the SySim framework, following the same pattern as Block1.
' Block2 extends F_SCI_LC_Receive, and Block2_F_SCI_LC_Receive_In_SubS_LC_SR is its core with ten
' ports. Commands arrive on P1in as SCI_LC_Command values, and four signal identifiers are
' registered on that port when the core is first created. Bind sends the d1out state to Block3 and
' Block6, hands d8out to Block1's d8in, and sends four PulsedOut outputs to the T31out to T34out
' cores. Time advance, start and end events reach the base class through GetSimCore's WithEvents
' field.
Imports Simulation_Package
Imports SySimFWK
Namespace Simulator_LC.SubS_LC_SRPackage
    ''' <summary>
    ''' Core registered under "SubS_LC_SR.Block2". Another core's Bind would pass this name to
    ''' GetAllSimCoreNamed to reach it.
    ''' </summary>
    Public Class Block2_F_SCI_LC_Receive_In_SubS_LC_SR
        Inherits SySimFWK.OSimDeviceCore

        ''' <summary>
        ''' Binds all six output ports. Four of them go to the "inp" port of single-purpose cores.
        ''' The four inputs d51in, d53in, D55in and P1in are left for the cores that feed them.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            Dim ThisTarget As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()

            ' d1out is bound once for each matching core in each of these two loops. One state
            ' value therefore fans out to Block3 and Block6, and to any other core sharing either
            ' name.
            For Each ThisTarget In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block3")
                MyBase.BindPort(ThisTarget, "d1out_Receive_LC_State", "d1in_Receive_LC_State", ErrList)
            Next

            For Each ThisTarget In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block6")
                MyBase.BindPort(ThisTarget, "d1out_Receive_LC_State", "d1in_Receive_LC_State", ErrList)
            Next

            ' This is the link into Block1's d8in. Block1's own Bind never makes it, because that
            ' method wires only Block1's outputs.
            For Each ThisTarget In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block1")
                MyBase.BindPort(ThisTarget, "d8out_Handover_To_Local_Operator_State", "d8in_Handover_To_Local_Operator_State", ErrList)
            Next

            ' Each pulse output goes to a core named after the port and always enters that core's
            ' "inp" port. For example, T33out_Pre_Activate_LCPF reaches "SubS_LC_SR.T33out".
            For Each ThisTarget In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.T31out")
                MyBase.BindPort(ThisTarget, "T31out_Activate_LCPF", "inp", ErrList)
            Next

            For Each ThisTarget In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.T32out")
                MyBase.BindPort(ThisTarget, "T32out_Deactivate_LCPF", "inp", ErrList)
            Next

            For Each ThisTarget In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.T33out")
                MyBase.BindPort(ThisTarget, "T33out_Pre_Activate_LCPF", "inp", ErrList)
            Next

            For Each ThisTarget In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.T34out")
                MyBase.BindPort(ThisTarget, "T34out_National_Specific_State_LCPF", "inp", ErrList)
            Next

        End Sub

        Public Class OutputPort_d1out_Receive_LC_State
            Inherits SySimFWK.OOutputPort(Of String)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block2)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_d51in_EST_EfeS_State
            Inherits SySimFWK.OInputPort(Of String)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block2)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_d53in_Time_Expired
            Inherits SySimFWK.OInputPort(Of String)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block2)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' This is the only Boolean port of this block.
        ''' </summary>
        Public Class InputPort_D55in_Con_Inital_Activate_LCPF
            Inherits SySimFWK.OInputPort(Of Boolean)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block2)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_d8out_Handover_To_Local_Operator_State
            Inherits SySimFWK.OOutputPort(Of String)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block2)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' Carries SCI_LC_Command values rather than strings. The signals registered as allowed are
        ''' added per instance in GetSimCore, not in this class.
        ''' </summary>
        Public Class InputPort_P1in
            Inherits SySimFWK.OInputPort(Of Simulation_Package.SCI_LC_Command)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block2)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' PulsedOut from EULYNX_Profile.Data_Types is the value type for all four T3x outputs, set
        ''' by each of their classes in the same way.
        ''' </summary>
        Public Class OutputPort_T31out_Activate_LCPF
            Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block2)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_T32out_Deactivate_LCPF
            Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block2)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_T33out_Pre_Activate_LCPF
            Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block2)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_T34out_National_Specific_State_LCPF
            Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block2)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class


        ''' <summary>
        ''' Builds all ten ports with D as their owner. The names passed here are the keys that
        ''' GetSimCore and Bind use, so renaming one means changing all three places.
        ''' </summary>
        Public Sub New(N As String, D As F_SCI_LC_Receive)
            MyBase.New(D, N)
            MyBase.SetStudioId("c4fcc23b-6644-4ced-a684-5aaba8f21fcb")
            Dim NewPort As Object
            NewPort = New OutputPort_d1out_Receive_LC_State("d1out_Receive_LC_State", Me, D)
            NewPort.SetStudioId("794948e8-adec-4fe6-bb02-e808f2738908")
            NewPort = New InputPort_d51in_EST_EfeS_State("d51in_EST_EfeS_State", Me, D)
            NewPort.SetStudioId("83838b46-8077-4b8a-821b-1a844af31cc7")
            NewPort = New InputPort_d53in_Time_Expired("d53in_Time_Expired", Me, D)
            NewPort.SetStudioId("ed916db4-03bf-42b2-94ca-ffb79a3b9f04")
            NewPort = New InputPort_D55in_Con_Inital_Activate_LCPF("D55in_Con_Inital_Activate_LCPF", Me, D)
            NewPort.SetStudioId("fddc7a43-12c8-4a3d-80dc-81c31b4368a3")
            NewPort = New OutputPort_d8out_Handover_To_Local_Operator_State("d8out_Handover_To_Local_Operator_State", Me, D)
            NewPort.SetStudioId("f83428bb-3c06-41f7-9d68-caa8bb522598")
            NewPort = New InputPort_P1in("P1in", Me, D)
            NewPort.SetStudioId("b8bb55ba-6a3b-4135-bbba-06406149ec99")
            NewPort = New OutputPort_T31out_Activate_LCPF("T31out_Activate_LCPF", Me, D)
            NewPort.SetStudioId("b82be5bf-4ce4-4ba6-9aaf-0479da8f3fd9")
            NewPort = New OutputPort_T32out_Deactivate_LCPF("T32out_Deactivate_LCPF", Me, D)
            NewPort.SetStudioId("895c7b70-e026-4514-aaa0-3023f34f6a38")
            NewPort = New OutputPort_T33out_Pre_Activate_LCPF("T33out_Pre_Activate_LCPF", Me, D)
            NewPort.SetStudioId("5f3671d7-bce8-49df-8e5c-c591380ede42")
            NewPort = New OutputPort_T34out_National_Specific_State_LCPF("T34out_National_Specific_State_LCPF", Me, D)
            NewPort.SetStudioId("d9ab3891-70ef-49c7-899f-e38b46f0bd47")
        End Sub
    End Class

    ''' <summary>
    ''' Designer component for F_SCI_LC_Receive. Unlike Block1, its GetSimCore also configures the
    ''' P1in input.
    ''' </summary>
    <System.ComponentModel.ToolboxItem(True)>
    Public Class Block2
        Inherits Simulation_Package.F_SCI_LC_Receive
        Implements SySimFWK.OISimDevice

        Public Sub New()
            MyBase.New
        End Sub

        Private _SySimTooltip As String = "Block2:F_SCI_LC_Receive"
        <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")> Public Property SySimTooltip As String
            Get
                Return _SySimTooltip
            End Get
            Set(value As String)
                _SySimTooltip = value
            End Set
        End Property
        ''' <summary>
        ''' Handlers using Handles SimCore take effect only once GetSimCore assigns this field.
        ''' Before that, no advance, start or end event reaches this block.
        ''' </summary>
        Protected WithEvents SimCore As OSimDeviceCore
        Private LastScanTime As System.TimeSpan
        Public Overridable Overloads Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Block2_F_SCI_LC_Receive_In_SubS_LC_SR("SubS_LC_SR.Block2", Me)
                ' Same upward search as in Block1. Every base type that exposes a property
                ' matching "SimCore", ignoring case, receives this core.
                Dim ThisType As System.Type = Me.GetType.BaseType
                While Not ThisType Is Nothing
                    Dim PP As System.Reflection.PropertyInfo = ThisType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If Not PP Is Nothing Then PP.SetValue(Me, SimCore, Nothing)
                    ThisType = ThisType.BaseType
                End While
                ' Each lookup fills a member inherited from F_SCI_LC_Receive. Outputs are fetched
                ' with GetOutPorts and inputs with GetInPorts.
                d1out_Receive_LC_State = SimCore.GetOutPorts("d1out_Receive_LC_State")
                d51in_EST_EfeS_State = SimCore.GetInPorts("d51in_EST_EfeS_State")
                d53in_Time_Expired = SimCore.GetInPorts("d53in_Time_Expired")
                D55in_Con_Inital_Activate_LCPF = SimCore.GetInPorts("D55in_Con_Inital_Activate_LCPF")
                d8out_Handover_To_Local_Operator_State = SimCore.GetOutPorts("d8out_Handover_To_Local_Operator_State")
                P1in = SimCore.GetInPorts("P1in")
                ' These four calls run only on the first GetSimCore call, right after P1in is
                ' fetched from the core. The identifier strings are passed exactly as given.
                P1in.AddAllowedInputSignal("3513c0ba-d34e-42d5-abfc-09866dc5549b")
                P1in.AddAllowedInputSignal("48b565d4-e1ab-40e1-84d8-638793c8e396")
                P1in.AddAllowedInputSignal("add904da-ec89-464a-93ae-cb54f5e3d2f3")
                P1in.AddAllowedInputSignal("2b725991-bf02-4cab-ae45-ec14ac1b4010")
                ' The four pulse outputs are fetched last. Their order here has no bearing on
                ' Bind, which finds ports by name.
                T31out_Activate_LCPF = SimCore.GetOutPorts("T31out_Activate_LCPF")
                T32out_Deactivate_LCPF = SimCore.GetOutPorts("T32out_Deactivate_LCPF")
                T33out_Pre_Activate_LCPF = SimCore.GetOutPorts("T33out_Pre_Activate_LCPF")
                T34out_National_Specific_State_LCPF = SimCore.GetOutPorts("T34out_National_Specific_State_LCPF")
            End If
            Return SimCore
        End Function

        ''' <summary>
        ''' A new Duration is built for every advance, so TM1 carries nothing from one call to the
        ''' next. Tm is passed through unchanged.
        ''' </summary>
        Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
            Dim TM1 As SMSupport.Duration = New SMSupport.Duration
            SMQueueStep(Tm, TM1)

        End Sub

        ''' <summary>
        ''' Passes False to SMGInitialize at each simulation start. Block1 does the same in its
        ''' start handler.
        ''' </summary>
        Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            Me.SMGInitialize(False)
        End Sub

        ''' <summary>
        ''' SMGTerminate runs when the core signals the simulation end.
        ''' </summary>
        Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            Me.SMGTerminate()
        End Sub


    End Class
End Namespace
