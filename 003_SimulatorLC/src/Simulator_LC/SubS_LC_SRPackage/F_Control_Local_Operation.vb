' Links the local-operation control block to the SySim simulation framework. Block1 is a designer
' component built on F_Control_Local_Operation, and Block1_F_Control_Local_Operation_In_SubS_LC_SR
' is the framework core that owns its seven named ports. The first GetSimCore call creates the
' core, shares it with any SimCore property of the base types, and fetches each port into the
' matching base-class member by name. Bind later wires the three outputs to Out_D80 and Block3.
' Assigning the WithEvents SimCore field is what hooks the start, advance and end handlers.
Imports Simulation_Package
Imports SySimFWK
Namespace Simulator_LC.SubS_LC_SRPackage
    ''' <summary>
    ''' Framework core registered under "SubS_LC_SR.Block1". It holds the ports created in its
    ''' constructor, and Bind wires them to other cores.
    ''' </summary>
    Public Class Block1_F_Control_Local_Operation_In_SubS_LC_SR
        Inherits SySimFWK.OSimDeviceCore

        ''' <summary>
        ''' Binds every output port of this core and no input. Inputs such as d8in are bound by the
        ''' core that feeds them. A name that matches no core binds nothing, and this code adds
        ''' nothing to ErrList. A name that matches several cores binds the same output to each of
        ''' them.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            Dim ThisTarget As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()

            For Each ThisTarget In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_D80")
                ' The first name is the local port and the second is the remote port. Both must be
                ' spelled exactly as they were registered on the two cores.
                MyBase.BindPort(ThisTarget, "D80out_Handover_To_local_Operation_State", "inp", ErrList)
            Next

            ' Block3 is looked up again for each output, so d81out and d82out both reach Block3's
            ' inputs of the same name.
            For Each ThisTarget In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block3")
                MyBase.BindPort(ThisTarget, "d81out_Local_Operation_Handover", "d81in_Local_Operation_Handover", ErrList)
            Next

            For Each ThisTarget In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block3")
                MyBase.BindPort(ThisTarget, "d82out_Local_Operation_Handover", "d82in_Local_Operation_Handover", ErrList)
            Next

        End Sub

        ''' <summary>
        ''' Each nested port class only fixes the value type and passes the name, core and owning
        ''' Block1 to the framework base. Whether it is an input or an output depends on whether it
        ''' derives from OInputPort or OOutputPort.
        ''' </summary>
        Public Class OutputPort_D80out_Handover_To_local_Operation_State
            Inherits SySimFWK.OOutputPort(Of String)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_D81in_Local_Operation_Handover
            Inherits SySimFWK.OInputPort(Of String)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_d81out_Local_Operation_Handover
            Inherits SySimFWK.OOutputPort(Of String)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_D82in_Request_by_Local_Operator
            Inherits SySimFWK.OInputPort(Of String)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_d82out_Local_Operation_Handover
            Inherits SySimFWK.OOutputPort(Of String)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' This is the only Boolean port of this block; all the other ports carry String.
        ''' </summary>
        Public Class InputPort_D83in_Con_Use_Local_Operation
            Inherits SySimFWK.OInputPort(Of Boolean)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_d8in_Handover_To_Local_Operator_State
            Inherits SySimFWK.OInputPort(Of String)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class


        ''' <summary>
        ''' Each new port is replaced in NewPort right away. It stays reachable only through this
        ''' core, where GetSimCore later looks it up by the same name string.
        ''' </summary>
        Public Sub New(N As String, D As F_Control_Local_Operation)
            MyBase.New(D, N)
            MyBase.SetStudioId("31a5519f-edaf-44c0-8ae8-545e84ae1cdd")
            Dim NewPort As Object
            NewPort = New OutputPort_D80out_Handover_To_local_Operation_State("D80out_Handover_To_local_Operation_State", Me, D)
            NewPort.SetStudioId("3cf8f919-7820-470a-ad46-d6a592c0a0d1")
            NewPort = New InputPort_D81in_Local_Operation_Handover("D81in_Local_Operation_Handover", Me, D)
            NewPort.SetStudioId("2eb2ea44-29fc-4328-b400-aefabdd82ffc")
            NewPort = New OutputPort_d81out_Local_Operation_Handover("d81out_Local_Operation_Handover", Me, D)
            NewPort.SetStudioId("7fab7a39-a82f-435c-9090-11936d5e9a9f")
            NewPort = New InputPort_D82in_Request_by_Local_Operator("D82in_Request_by_Local_Operator", Me, D)
            NewPort.SetStudioId("fbdecbf7-327f-4927-a427-b8a9f82d6de3")
            NewPort = New OutputPort_d82out_Local_Operation_Handover("d82out_Local_Operation_Handover", Me, D)
            NewPort.SetStudioId("c9efbcbe-9c51-4777-a148-6731a8d376fd")
            NewPort = New InputPort_D83in_Con_Use_Local_Operation("D83in_Con_Use_Local_Operation", Me, D)
            NewPort.SetStudioId("eb76f8ed-1140-481d-82ce-7f96ac90f33b")
            NewPort = New InputPort_d8in_Handover_To_Local_Operator_State("d8in_Handover_To_Local_Operator_State", Me, D)
            NewPort.SetStudioId("0feba333-e8ad-4f52-9c4c-8a99312f55d3")
        End Sub
    End Class

    ''' <summary>
    ''' Toolbox-visible component whose behaviour comes from F_Control_Local_Operation and whose
    ''' framework link comes from OISimDevice.
    ''' </summary>
    <System.ComponentModel.ToolboxItem(True)>
    Public Class Block1
        Inherits Simulation_Package.F_Control_Local_Operation
        Implements SySimFWK.OISimDevice

        Public Sub New()
            MyBase.New
        End Sub

        Private _SySimTooltip As String = "Block1:F_Control_Local_Operation"
        <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")> Public Property SySimTooltip As String
            Get
                Return _SySimTooltip
            End Get
            Set(value As String)
                _SySimTooltip = value
            End Set
        End Property
        Protected WithEvents SimCore As OSimDeviceCore
        Private LastScanTime As System.TimeSpan
        ''' <summary>
        ''' Creates and caches the core lazily. Later calls return the same object and skip the port
        ''' lookups.
        ''' </summary>
        Public Overridable Overloads Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Block1_F_Control_Local_Operation_In_SubS_LC_SR("SubS_LC_SR.Block1", Me)
                ' Walks up from the direct base type to Object. It sets every property named
                ' SimCore (any case, public or not), so base-class code sees the same core as this
                ' field.
                Dim ThisType As System.Type = Me.GetType.BaseType
                While Not ThisType Is Nothing
                    Dim PP As System.Reflection.PropertyInfo = ThisType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If Not PP Is Nothing Then PP.SetValue(Me, SimCore, Nothing)
                    ThisType = ThisType.BaseType
                End While
                ' Port names here must match the constructor strings, including their mixed case.
                D80out_Handover_To_local_Operation_State = SimCore.GetOutPorts("D80out_Handover_To_local_Operation_State")
                D81in_Local_Operation_Handover = SimCore.GetInPorts("D81in_Local_Operation_Handover")
                d81out_Local_Operation_Handover = SimCore.GetOutPorts("d81out_Local_Operation_Handover")
                D82in_Request_by_Local_Operator = SimCore.GetInPorts("D82in_Request_by_Local_Operator")
                d82out_Local_Operation_Handover = SimCore.GetOutPorts("d82out_Local_Operation_Handover")
                D83in_Con_Use_Local_Operation = SimCore.GetInPorts("D83in_Con_Use_Local_Operation")
                d8in_Handover_To_Local_Operator_State = SimCore.GetInPorts("d8in_Handover_To_Local_Operator_State")
            End If
            Return SimCore
        End Function

        ''' <summary>
        ''' Runs on each OnAdvanceTo raised by the core. It passes the target time Tm and a newly
        ''' built Duration to SMQueueStep.
        ''' </summary>
        Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
            Dim TM1 As SMSupport.Duration = New SMSupport.Duration
            SMQueueStep(Tm, TM1)

        End Sub

        ''' <summary>
        ''' Calls SMGInitialize(False) on every simulation start, and SMGTerminate on every end.
        ''' </summary>
        Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            Me.SMGInitialize(False)
        End Sub

        Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            Me.SMGTerminate()
        End Sub


    End Class
End Namespace
