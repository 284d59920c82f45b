' Builds and wires a receiving device. The core declares one String input, four String outputs and
' one conjugated bidirectional port typed SCI_IO_2. The Block10 device creates that core lazily,
' shares it with ancestor SimCore properties, caches each port and forwards simulation events to
' inherited routines. Bind routes each String output to the inp port of a separate core and joins
' the bidirectional port to Block13. Port names appear as the same literal strings in the
' constructor, in Bind and in GetSimCore, so a rename has to change each of them.
Option Explicit On

Imports Simulator_IO.SubS_IO_SRPackage
Imports SySimFWK
Imports SMSupport
Imports NEW_LS_Components
Imports EULYNX_Profile.Data_Types

Namespace Simulator_IO.SubS_IO_SRPackage
Public Class Block10_S_SCI_IO_Receive_In_SubS_IO_SR
    Inherits OSimDeviceCore

    Public Class InputPort_d50in_PDI_Connection_State
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block10)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class OutputPort_d71out_Reported_Input_Channel_State1
        Inherits OOutputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block10)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class OutputPort_d72out_Reported_Input_Channel_StateN
        Inherits OOutputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block10)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class OutputPort_d91out_Reported_Output_Channel_Disturbance_State1
        Inherits OOutputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block10)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class OutputPort_d92out_Reported_Output_Channel_Disturbance_StateN
        Inherits OOutputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block10)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    ''' <summary>
    ''' The port is marked conjugated and flagged for a conjugation check as soon as it is
    ''' constructed, before Bind pairs it with p20out on Block13.
    ''' </summary>
    Public Class InputOutputPort_p20in
        Inherits OInputOutputPort(Of SCI_IO_2)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block10)
            MyBase.New(N, Core, PortOwner)

            SetNeedsConjugatedCheck(True)
            SetConjugated(True)
        End Sub
    End Class

    ''' <summary>
    ''' Each output goes to its own target core, always to a port named inp. The two reported input
    ''' channel states go to S_IO_DT1_1 and S_IO_DT1_2, and the two reported output disturbance
    ''' states go to S_IO_DT2_1 and S_IO_DT2_2. d50in receives no binding here. UnBind runs first,
    ''' so a repeated Bind replays the same sequence.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim SimCoreItem As OSimDeviceCore = Nothing
        UnBind()
        For Each SimCoreItem In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.S_IO_DT1_1")
            Me.BindPort(SimCoreItem, "d71out_Reported_Input_Channel_State1", "inp", ErrList)
        Next
        For Each SimCoreItem In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.S_IO_DT1_2")
            Me.BindPort(SimCoreItem, "d72out_Reported_Input_Channel_StateN", "inp", ErrList)
        Next
        For Each SimCoreItem In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.S_IO_DT2_1")
            Me.BindPort(SimCoreItem, "d91out_Reported_Output_Channel_Disturbance_State1", "inp", ErrList)
        Next
        For Each SimCoreItem In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.S_IO_DT2_2")
            Me.BindPort(SimCoreItem, "d92out_Reported_Output_Channel_Disturbance_StateN", "inp", ErrList)
        Next
        ' p20in is joined through BindIOPort rather than BindPort, matching its bidirectional
        ' type, and pairs with p20out on every core named SubS_IO_SR.Block13.
        For Each SimCoreItem In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block13")
            Me.BindIOPort(SimCoreItem, "p20in", "p20out", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' Arguments reach the base constructor as D then N. Each port is created with this core and D,
    ''' tagged, and not kept; GetSimCore finds it again by name. The port classes declare a Block10
    ''' owner, so D must be a Block10 at run time, which GetSimCore ensures by passing Me.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As S_SCI_IO_Receive)
        MyBase.New(D, N)

        SetStudioId("458fdcc6-a1f2-4889-9da8-dd73b8cd155a")
        Dim P_d50in_PDI_Connection_State = New InputPort_d50in_PDI_Connection_State("d50in_PDI_Connection_State", Me, D)
        P_d50in_PDI_Connection_State.SetStudioId("a640cc92-6eb5-4aff-b948-83ef4222dc34")
        Dim P_d71out_Reported_Input_Channel_State1 = New OutputPort_d71out_Reported_Input_Channel_State1("d71out_Reported_Input_Channel_State1", Me, D)
        P_d71out_Reported_Input_Channel_State1.SetStudioId("596578d3-77a9-4674-99a3-a12cf09a836c")
        Dim P_d72out_Reported_Input_Channel_StateN = New OutputPort_d72out_Reported_Input_Channel_StateN("d72out_Reported_Input_Channel_StateN", Me, D)
        P_d72out_Reported_Input_Channel_StateN.SetStudioId("3712be99-f143-4214-a1c5-bb2db3732f75")
        Dim P_d91out_Reported_Output_Channel_Disturbance_State1 = New OutputPort_d91out_Reported_Output_Channel_Disturbance_State1("d91out_Reported_Output_Channel_Disturbance_State1", Me, D)
        P_d91out_Reported_Output_Channel_Disturbance_State1.SetStudioId("b06acb25-43ce-44f1-a6c0-b5f8c5799297")
        Dim P_d92out_Reported_Output_Channel_Disturbance_StateN = New OutputPort_d92out_Reported_Output_Channel_Disturbance_StateN("d92out_Reported_Output_Channel_Disturbance_StateN", Me, D)
        P_d92out_Reported_Output_Channel_Disturbance_StateN.SetStudioId("bca709e2-abe1-47eb-8a7f-6506f4f2b1b5")
        Dim P_p20in = New InputOutputPort_p20in("p20in", Me, D)
        P_p20in.SetStudioId("ddecbfdd-dba2-4e6f-bbfe-2a2bd86c600b")
    End Sub

End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class Block10
    Inherits S_SCI_IO_Receive
    Implements OISimDevice

    ''' <summary>
    ''' As a WithEvents member, assigning it in GetSimCore attaches the three Handles routines
    ''' below; before that assignment they never run.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Block10:S_SCI_IO_Receive"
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

        ' Created once under the fixed name SubS_IO_SR.Block10; later calls return the cached core
        ' and skip every step below.
        If SimCore Is Nothing Then
            SimCore = New Block10_S_SCI_IO_Receive_In_SubS_IO_SR("SubS_IO_SR.Block10", Me)

            Dim T As Type = Me.GetType
            Dim Tb As Type = T.BaseType
            ' WithEvents members are properties in Visual Basic. This climb through all base types
            ' therefore finds any inherited SimCore, public or not and matched without regard to
            ' case, and sets it to the same core so that handlers declared on ancestors also
            ' receive its events.
            Do Until Tb Is Nothing
                Dim pi As System.Reflection.PropertyInfo = Tb.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
                If Not pi Is Nothing Then
                    pi.SetValue(Me, SimCore, Nothing)
                End If
                Tb = Tb.BaseType
            Loop

            d50in_PDI_Connection_State = CType(SimCore.GetInPorts("d50in_PDI_Connection_State"), OInputPort(Of String))

            d71out_Reported_Input_Channel_State1 = CType(SimCore.GetOutPorts("d71out_Reported_Input_Channel_State1"), OOutputPort(Of String))

            d72out_Reported_Input_Channel_StateN = CType(SimCore.GetOutPorts("d72out_Reported_Input_Channel_StateN"), OOutputPort(Of String))

            d91out_Reported_Output_Channel_Disturbance_State1 = CType(SimCore.GetOutPorts("d91out_Reported_Output_Channel_Disturbance_State1"), OOutputPort(Of String))

            d92out_Reported_Output_Channel_Disturbance_StateN = CType(SimCore.GetOutPorts("d92out_Reported_Output_Channel_Disturbance_StateN"), OOutputPort(Of String))

            ' The cast expects the SCI_IO_2 type that InputOutputPort_p20in declares. The two
            ' allowed input signal identifiers are registered inside the creation branch, so each
            ' is added only once per core.
            p20in = CType(SimCore.GetInOutPorts("p20in"), OInputOutputPort(Of SCI_IO_2))
            p20in.AddAllowedInputSignal("8132b637-4502-4b32-8f97-04ca45189c3a")
            p20in.AddAllowedInputSignal("c6d654fc-43ff-4d98-a5ce-d779077ce857")
        End If
        Return SimCore
    End Function

    ''' <summary>
    ''' Each advance to Tm queues a step for that time with a newly constructed Duration.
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
