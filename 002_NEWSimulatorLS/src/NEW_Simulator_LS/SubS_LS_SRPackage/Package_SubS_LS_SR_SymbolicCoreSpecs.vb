' Defines the simulation core for Block1 and the Block1 control that owns it. The core's
' constructor registers Block1's named input and output ports, each with a studio id. Bind then
' connects three of those outputs to the matching inputs on every core named Block6 or Block7.
' Block1.GetSimCore creates the core lazily, copies it into any inherited SimCore property, and
' caches each port in a typed field by name. Simulation start, advance and end events from the
' core are then forwarded to the Block1 state machine.
Option Explicit On
Imports SySimFWK
Namespace NEW_Simulator_LS.SubS_LS_SRPackage

Public Class Block1_F_SCI_LS_Receive_In_SubS_LS_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' UnBind runs before any BindPort, so each call rebuilds this core's links from the cores that
    ''' currently carry the target names. Binding problems are reported through ErrList.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim TargetCore As OSimDeviceCore = Nothing
        UnBind()
        ' GetAllSimCoreNamed returns every core with this name. If none match, d11out stays
        ' unconnected. If several match, it is bound to each of them.
        For Each TargetCore In GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Block6")
            BindPort(TargetCore, "d11out_Required_Luminosity", "d11in_Required_Luminosity", ErrList)
        Next
        ' Block7 is looked up once for each of its two links. Both loops therefore bind to the
        ' same set of Block7 cores.
        For Each TargetCore In GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Block7")
            BindPort(TargetCore, "d2out_Required_Signal_Aspect", "d2in_Required_Signal_Aspect", ErrList)
        Next
        For Each TargetCore In GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Block7")
            BindPort(TargetCore, "d3out_Required_Intentionally_Dark", "d3in_Required_Intentionally_Dark", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' D is cast to OISimDevice for the base constructor and to Block1 as the owner of each port.
    ''' An object that is an F_SCI_LS_Receive but not a Block1 makes DirectCast throw
    ''' InvalidCastException. The port names given here are the keys that Bind and GetSimCore later
    ''' use, so renaming one requires changing all three places.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As Simulation_Package.F_SCI_LS_Receive)
        MyBase.New(DirectCast(D, OISimDevice), N)
        SetStudioId("ec0c93cd-3929-4377-9e71-67bd7b1c7a11")
        ' Port is typed Object, so each SetStudioId call is resolved at run time by late binding.
        ' This works because Option Strict is not switched on in this file.
        Dim Port As Object = New OutputPort_d11out_Required_Luminosity("d11out_Required_Luminosity", Me, DirectCast(D, Block1))
        Port.SetStudioId("db26f184-ee7d-4d39-aa99-f31eccd3ee5d")
        Port = New InputPort_D13in_Luminosity_Day_Fault("D13in_Luminosity_Day_Fault", Me, DirectCast(D, Block1))
        Port.SetStudioId("7d369ab0-856b-4c3c-a54e-a49940f24abd")
        Port = New InputPort_D14in_Luminosity_Night_Fault("D14in_Luminosity_Night_Fault", Me, DirectCast(D, Block1))
        Port.SetStudioId("680ebb26-3dfa-455e-a983-449fb27585ed")
        Port = New OutputPort_d2out_Required_Signal_Aspect("d2out_Required_Signal_Aspect", Me, DirectCast(D, Block1))
        Port.SetStudioId("1a5ea9fa-bf25-4a74-849a-79b34d313d10")
        Port = New OutputPort_d3out_Required_Intentionally_Dark("d3out_Required_Intentionally_Dark", Me, DirectCast(D, Block1))
        Port.SetStudioId("e1fc85d8-2404-4178-9a74-95e06c10dda2")
        Port = New InputPort_D4in_Con_Intentionally_Dark("D4in_Con_Intentionally_Dark", Me, DirectCast(D, Block1))
        Port.SetStudioId("f0c982a5-0c3d-4019-b815-8fad22c57fb5")
        Port = New InputPort_D4in_Fault_Lamps_Aspect_1("D4in_Fault_Lamps_Aspect_1", Me, DirectCast(D, Block1))
        Port.SetStudioId("1c62703f-3d38-46d1-aba8-1dfd0468116b")
        Port = New InputPort_d50in_PDI_Connection_State("d50in_PDI_Connection_State", Me, DirectCast(D, Block1))
        Port.SetStudioId("1e728cd2-c407-4c42-ba4d-0de8a527625e")
        Port = New InputPort_D5in_Fault_Lamps_Aspect_2("D5in_Fault_Lamps_Aspect_2", Me, DirectCast(D, Block1))
        Port.SetStudioId("c1b9af5a-1565-4c62-a273-12441f4af4ca")
        Port = New InputPort_D6in_Fault_Lamps_Most_Restrict("D6in_Fault_Lamps_Most_Restrict", Me, DirectCast(D, Block1))
        Port.SetStudioId("bb3a0c0f-d733-4edf-97a5-6946b4d29ae4")
        Port = New InputPort_P1in("P1in", Me, DirectCast(D, Block1))
        Port.SetStudioId("cca8ff0e-23a6-4d35-9d58-ad0a34f64631")
    End Sub

    ''' <summary>
    ''' Each nested port class only fixes the value type carried by the port and forwards its
    ''' arguments unchanged to the generic base.
    ''' </summary>
    Public Class OutputPort_d11out_Required_Luminosity
        Inherits OOutputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D13in_Luminosity_Day_Fault
        Inherits OInputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D14in_Luminosity_Night_Fault
        Inherits OInputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_d2out_Required_Signal_Aspect
        Inherits OOutputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_d3out_Required_Intentionally_Dark
        Inherits OOutputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D4in_Con_Intentionally_Dark
        Inherits OInputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D4in_Fault_Lamps_Aspect_1
        Inherits OInputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' This is the only String input. The other inputs carry Boolean values, except P1in.
    ''' </summary>
    Public Class InputPort_d50in_PDI_Connection_State
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D5in_Fault_Lamps_Aspect_2
        Inherits OInputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D6in_Fault_Lamps_Most_Restrict
        Inherits OInputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' P1in carries SCI_LS_2 values. GetSimCore limits which signals it accepts.
    ''' </summary>
    Public Class InputPort_P1in
        Inherits OInputPort(Of Simulation_Package.SCI_LS_2)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class

<System.ComponentModel.ToolboxItem(True)>
Partial Public Class Block1
    Inherits Simulation_Package.F_SCI_LS_Receive
    Implements OISimDevice

    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach to whatever core is stored here. Assigning
    ''' the field in GetSimCore is what hooks them up.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String
    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Only sets the default tooltip. No core exists until GetSimCore is first called.
    ''' </summary>
    Public Sub New()
        _SySimTooltip = "Block1:F_SCI_LS_Receive"
    End Sub

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    ''' <summary>
    ''' The first call creates the core and fills the port fields. Later calls return the same
    ''' instance without repeating that work.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Block1_F_SCI_LS_Receive_In_SubS_LS_SR("SubS_LS_SR.Block1", Me)
            Dim MyType As System.Type = Me.GetType()
            Dim BaseType As System.Type = MyType.BaseType
            ' Walks every ancestor type. Wherever a SimCore property exists, it is set to this
            ' core, matched case-insensitively and regardless of visibility. Code in the base
            ' classes thus sees the same core as this class.
            While BaseType IsNot Nothing
                Dim Prop As System.Reflection.PropertyInfo = BaseType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                If Prop IsNot Nothing Then Prop.SetValue(Me, SimCore, Nothing)
                BaseType = BaseType.BaseType
            End While
            ' Ports are fetched by the names registered in the core's constructor. CType throws if
            ' the port stored under a name has a different value type.
            d11out_Required_Luminosity = CType(SimCore.GetOutPorts("d11out_Required_Luminosity"), OOutputPort(Of String))
            D13in_Luminosity_Day_Fault = CType(SimCore.GetInPorts("D13in_Luminosity_Day_Fault"), OInputPort(Of Boolean))
            D14in_Luminosity_Night_Fault = CType(SimCore.GetInPorts("D14in_Luminosity_Night_Fault"), OInputPort(Of Boolean))
            d2out_Required_Signal_Aspect = CType(SimCore.GetOutPorts("d2out_Required_Signal_Aspect"), OOutputPort(Of String))
            d3out_Required_Intentionally_Dark = CType(SimCore.GetOutPorts("d3out_Required_Intentionally_Dark"), OOutputPort(Of Boolean))
            D4in_Con_Intentionally_Dark = CType(SimCore.GetInPorts("D4in_Con_Intentionally_Dark"), OInputPort(Of Boolean))
            D4in_Fault_Lamps_Aspect_1 = CType(SimCore.GetInPorts("D4in_Fault_Lamps_Aspect_1"), OInputPort(Of Boolean))
            d50in_PDI_Connection_State = CType(SimCore.GetInPorts("d50in_PDI_Connection_State"), OInputPort(Of String))
            D5in_Fault_Lamps_Aspect_2 = CType(SimCore.GetInPorts("D5in_Fault_Lamps_Aspect_2"), OInputPort(Of Boolean))
            D6in_Fault_Lamps_Most_Restrict = CType(SimCore.GetInPorts("D6in_Fault_Lamps_Most_Restrict"), OInputPort(Of Boolean))
            P1in = CType(SimCore.GetInPorts("P1in"), OInputPort(Of Simulation_Package.SCI_LS_2))
            ' Two signal ids are added to P1in's allowed list. Both are added on every first
            ' creation of the core.
            P1in.AddAllowedInputSignal("e57027d2-fc80-42b8-84d4-bd112a17f041")
            P1in.AddAllowedInputSignal("457085b3-1992-444c-bb8a-0190de7ee36a")
        End If
        Return SimCore
    End Function

    ''' <summary>
    ''' Tm is converted to SMSupport.Time. A new, empty Duration goes with each queued state machine
    ''' step.
    ''' </summary>
    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim Dur As New SMSupport.Duration()
        SMQueueStep(CType(Tm, SMSupport.Time), Dur)
    End Sub

    ''' <summary>
    ''' The state machine is initialised with False each time a simulation starts.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    ''' <summary>
    ''' Ends the state machine when the simulation ends. A later OnSimulationStart initialises it
    ''' again.
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub

End Class
End Namespace
