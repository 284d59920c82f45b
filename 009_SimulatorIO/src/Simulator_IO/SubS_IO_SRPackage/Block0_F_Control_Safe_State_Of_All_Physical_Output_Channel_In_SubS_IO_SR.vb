' Connects one simulation device to the framework: a device core subclass declares one Boolean
' output and four inputs, and the Block0 device creates that core on demand and relays its
' simulation events to inherited state machine routines. Control starts in GetSimCore, which
' builds the core and hands it to any SimCore property on ancestor types. It also caches typed
' references to the ports the constructor created, found again by the same name strings. Bind then
' connects the output to ports on other cores looked up by name.
Option Explicit On

Imports Simulator_IO.SubS_IO_SRPackage
Imports SySimFWK
Imports SMSupport
Imports NEW_LS_Components
Imports EULYNX_Profile.Data_Types

Namespace Simulator_IO.SubS_IO_SRPackage

Public Class Block0_F_Control_Safe_State_Of_All_Physical_Output_Channel_In_SubS_IO_SR
    Inherits OSimDeviceCore

    Public Class OutputPort_d13out_Switch_Off_Each_Physical_Ouput_Channel
        Inherits OOutputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block0)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_d51in_EST_EfeS_State
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block0)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_D600in_Con_Disturbance_Switch_Off_All
        Inherits OInputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block0)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_d9in_Monitored_Output_Channel_Disturbance_State1
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block0)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_d9in_Monitored_Output_Channel_Disturbance_StateN
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block0)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' Only the output port is bound here; the four inputs receive no binding in this method.
    ''' UnBind is called before any BindPort, so a repeated Bind reruns the same sequence from the
    ''' state UnBind leaves.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim SimCoreItem As OSimDeviceCore = Nothing
        UnBind()
        ' One output fans out to three targets. On each core the master returns for
        ' SubS_IO_SR.Block12 it binds to the identically named port, and on Block5 and Block61 to
        ' d13in_Switch_Off_Each_Physical_Ouput_Channel. A name with no registered core leaves its
        ' loop without iterations.
        For Each SimCoreItem In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block12")
            Me.BindPort(SimCoreItem, "d13out_Switch_Off_Each_Physical_Ouput_Channel", "d13out_Switch_Off_Each_Physical_Ouput_Channel", ErrList)
        Next
        For Each SimCoreItem In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block5")
            Me.BindPort(SimCoreItem, "d13out_Switch_Off_Each_Physical_Ouput_Channel", "d13in_Switch_Off_Each_Physical_Ouput_Channel", ErrList)
        Next
        For Each SimCoreItem In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block61")
            Me.BindPort(SimCoreItem, "d13out_Switch_Off_Each_Physical_Ouput_Channel", "d13in_Switch_Off_Each_Physical_Ouput_Channel", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' The base constructor takes D before N. Each port is built with this core and D as owner,
    ''' tagged and not kept; GetSimCore later finds it by these exact name strings, so a rename must
    ''' change both places. The port classes declare a Block0 owner, so D must really be a Block0 at
    ''' run time, as it is when GetSimCore passes Me.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As F_Control_Safe_State_Of_All_Physical_Output_Channel)
        MyBase.New(D, N)

        SetStudioId("a47ccd6b-e93d-4a2c-8f93-fea0da90fff5")
        Dim P_d13out_Switch_Off_Each_Physical_Ouput_Channel = New OutputPort_d13out_Switch_Off_Each_Physical_Ouput_Channel("d13out_Switch_Off_Each_Physical_Ouput_Channel", Me, D)
        P_d13out_Switch_Off_Each_Physical_Ouput_Channel.SetStudioId("bfe935a0-7b2a-477a-b981-b88418c898ce")
        Dim P_d51in_EST_EfeS_State = New InputPort_d51in_EST_EfeS_State("d51in_EST_EfeS_State", Me, D)
        P_d51in_EST_EfeS_State.SetStudioId("029645ea-c1ab-4702-aefb-4a2f3b41a7cb")
        Dim P_D600in_Con_Disturbance_Switch_Off_All = New InputPort_D600in_Con_Disturbance_Switch_Off_All("D600in_Con_Disturbance_Switch_Off_All", Me, D)
        P_D600in_Con_Disturbance_Switch_Off_All.SetStudioId("d034f538-4976-4b0c-8adc-aefca0f6e288")
        Dim P_d9in_Monitored_Output_Channel_Disturbance_State1 = New InputPort_d9in_Monitored_Output_Channel_Disturbance_State1("d9in_Monitored_Output_Channel_Disturbance_State1", Me, D)
        P_d9in_Monitored_Output_Channel_Disturbance_State1.SetStudioId("09ac235a-55b5-457b-90f0-440f059b6950")
        Dim P_d9in_Monitored_Output_Channel_Disturbance_StateN = New InputPort_d9in_Monitored_Output_Channel_Disturbance_StateN("d9in_Monitored_Output_Channel_Disturbance_StateN", Me, D)
        P_d9in_Monitored_Output_Channel_Disturbance_StateN.SetStudioId("66ecb478-b8ae-4b9b-8d72-f4ecfa0989e2")
    End Sub

End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class Block0
    Inherits F_Control_Safe_State_Of_All_Physical_Output_Channel
    Implements OISimDevice

    ''' <summary>
    ''' Because it is WithEvents, the Handles clauses below attach to whatever core is assigned
    ''' here, so no handler runs until GetSimCore has set it.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Block0:F_Control_Safe_State_Of_All_Physical_Output_Channel"
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set
            _SySimTooltip = Value
        End Set
    End Property

    Private LastScanTime As System.TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore

        ' The core is built once under the fixed name SubS_IO_SR.Block0; later calls return the
        ' cached instance and skip all setup below.
        If SimCore Is Nothing Then
            SimCore = New Block0_F_Control_Safe_State_Of_All_Physical_Output_Channel_In_SubS_IO_SR("SubS_IO_SR.Block0", Me)

            Dim T As Type = Me.GetType
            Dim Tb As Type = T.BaseType
            ' A Visual Basic WithEvents member is exposed as a property. This walk from the
            ' immediate base type up through every ancestor therefore finds each inherited
            ' SimCore, of any access level and matched without regard to case, and assigns it the
            ' same core, so Handles clauses declared in ancestors receive its events as well.
            Do Until Tb Is Nothing
                Dim pi As System.Reflection.PropertyInfo = Tb.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
                If Not pi Is Nothing Then
                    pi.SetValue(Me, SimCore, Nothing)
                End If
                Tb = Tb.BaseType
            Loop

            ' CType throws if a lookup yields an object of another type, so each generic argument
            ' here must match the one declared by the corresponding nested port class.
            d13out_Switch_Off_Each_Physical_Ouput_Channel = CType(SimCore.GetOutPorts("d13out_Switch_Off_Each_Physical_Ouput_Channel"), OOutputPort(Of Boolean))

            d51in_EST_EfeS_State = CType(SimCore.GetInPorts("d51in_EST_EfeS_State"), OInputPort(Of String))

            D600in_Con_Disturbance_Switch_Off_All = CType(SimCore.GetInPorts("D600in_Con_Disturbance_Switch_Off_All"), OInputPort(Of Boolean))

            d9in_Monitored_Output_Channel_Disturbance_State1 = CType(SimCore.GetInPorts("d9in_Monitored_Output_Channel_Disturbance_State1"), OInputPort(Of String))

            d9in_Monitored_Output_Channel_Disturbance_StateN = CType(SimCore.GetInPorts("d9in_Monitored_Output_Channel_Disturbance_StateN"), OInputPort(Of String))
        End If
        Return SimCore
    End Function

    ''' <summary>
    ''' Every advance of the core to Tm queues a step with that time and a newly constructed
    ''' Duration.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
        SMQueueStep(Tm, New Duration())

    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)

    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()

    End Sub

End Class

End Namespace
