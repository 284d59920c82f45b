' Connects simulator display controls (output text boxes and pulse indicators) to the SySim
' framework, with one device core class per control. On its first GetSimCore call, each control
' creates its core, pushes it into any base-class property named SimCore through reflection, and
' caches the core's "inp" port. Each core's constructor creates that single "inp" port, so the
' port name used there and in GetSimCore must match. The pulse indicators also handle the core's
' advance, start and end events and pass them to state-machine helpers. Because the handlers use
' WithEvents, they are only hooked up after GetSimCore has assigned SimCore.
Imports System.ComponentModel
Imports SMSupport
Imports SySimFWK
Imports VBSimLibs.VBSIMLib
Imports VBSimLibs.VBSIMLib.DataTypes
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
''' <summary>
''' Simulation core for the Out_SCI_D10 text box; its one input port carries String values.
''' </summary>
Public Class Out_SCI_D10_OutputTextBox_In_SubS_LS_SR
        Inherits OSimDeviceCore
        ''' <summary>
        ''' The only thing done here is the base UnBind call; ErrList is passed in but never used,
        ''' and nothing is added to it.
        ''' </summary>
        Public Overloads Overrides Sub Bind(ByVal ErrList as OErrorList)
            Dim temp_outobj as OSimDeviceCore = nothing
            MyBase.UnBind
        End Sub
    ''' <summary>
    ''' D is the control that owns this core and N is the core's name; the base constructor takes
    ''' them in the opposite order, device first and then name.
    ''' </summary>
    Public Sub New(ByVal N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
            ' CType to OISimDevice only works because the D passed in also implements that
            ' interface, as Out_SCI_D10 does; a plain OutputTextBox would throw
            ' InvalidCastException here.
            MyBase.New(CType(D,OISimDevice),N)
            Me.SetStudioId("bda3bbe4-63fe-4bf0-a6ce-b0cc1394f33c")
            ' The cast to Out_SCI_D10 throws InvalidCastException if D is any other OutputTextBox
            ' type, so this core can only be built for that control class.
            Dim insobj1 as Object = New InputPort_inp("inp",Me,Ctype(D,Out_SCI_D10))
			' insobj1 is typed as Object, so this SetStudioId call is late-bound and is resolved
			' at run time, not at compile time.
			insobj1.SetStudioId("6e2ccdf6-09af-45b2-b8c7-1ccf495bb40f")
    End Sub
    ''' <summary>
    ''' Port typed as String; it gets its core and owning control at construction and defines no
    ''' behaviour of its own.
    ''' </summary>
    Public Class InputPort_inp
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner as Out_SCI_D10)
            MyBase.New(N,Core,PortOwner)
        End Sub
    End Class
    End Class 
    ''' <summary>
    ''' ToolboxItem(True) lets the designer offer the control in the toolbox, and implementing
    ''' OISimDevice lets the framework ask it for its core.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class Out_SCI_D10
        Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Implements OISimDevice

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses in derived or pulse-indicator classes attach
    ''' when this field is assigned and detach if it is replaced.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore
    ''' <summary>
    ''' Default tooltip text in the form "control name:control kind", which the SySimTooltip
    ''' property can overwrite.
    ''' </summary>
    Private _SySimTooltip As String = "Out_SCI_D10:OutputTextBox"
    Private LastScanTime As System.TimeSpan

        ''' <summary>
        ''' The Description and Category attributes make the property grid show this property under
        ''' a "SySim" group.
        ''' </summary>
        <Description("Control Tooltip") _
           , Category("SySim")> _
        Public Property SySimTooltip As String
            Get
                Return _SySimTooltip
            End Get
            Set(value As String)
                _SySimTooltip = value
            End Set
        End Property

    ''' <summary>
    ''' Builds the core lazily: the first call creates it, wires it and caches the port, and every
    ''' later call returns the same instance without any reflection.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The string passed in becomes the core's name, made of the subsystem prefix and the
            ' control name.
            SimCore = New Out_SCI_D10_OutputTextBox_In_SubS_LS_SR("SubS_LS_SR.Out_SCI_D10",Me)
            Dim p as Type = Me.GetType
            ' The loop checks p.BaseType, not p, so every ancestor is searched but this class's
            ' own SimCore field is left out; it stops once it reaches System.Object.
            Do Until p.BaseType Is Nothing  
                ' IgnoreCase lets a property called "simcore" or "SIMCORE" match as well; if more
                ' than one property matches at one level, GetProperty throws
                ' AmbiguousMatchException.
                Dim inf As System.Reflection.PropertyInfo = p.BaseType.GetProperty("SimCore", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance)
                ' Each ancestor that exposes a SimCore property gets the same core; if that
                ' property has no setter, SetValue throws ArgumentException.
                If Not inf Is Nothing Then inf.SetValue(Me,SimCore,Nothing)
                p = p.BaseType
            Loop
            ' DirectCast needs the object returned for "inp" to really be OInputPort(Of String);
            ' if it is not, this throws InvalidCastException.
            inp = DirectCast(SimCore.GetInPorts("inp"),OInputPort(Of String))
        End If
        ' Visual Basic identifiers ignore case, so simcore is the same SimCore field that was
        ' assigned above.
        Return simcore
    End Function
    End Class 
''' <summary>
''' Core for Out_SCI_DT13_1; it is built the same way as the D10 core, with its own studio ids and a
''' String "inp" port.
''' </summary>
Public Class Out_SCI_DT13_1_OutputTextBox_In_SubS_LS_SR
        Inherits OSimDeviceCore
        Public Overloads Overrides Sub Bind(ByVal ErrList as OErrorList)
            Dim temp_outobj as OSimDeviceCore = nothing
            MyBase.UnBind
        End Sub
    Public Sub New(ByVal N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
            MyBase.New(CType(D,OISimDevice),N)
            Me.SetStudioId("cc5f9b2c-7555-4c95-ada4-c7bac7782a1f")
            ' The owner cast here targets Out_SCI_DT13_1, so passing a D10 control to this core
            ' fails with InvalidCastException.
            Dim insobj1 as Object = New InputPort_inp("inp",Me,Ctype(D,Out_SCI_DT13_1))
			insobj1.SetStudioId("35b0a0b3-989b-4dbf-abcf-73aef856ee16")
    End Sub
    Public Class InputPort_inp
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner as Out_SCI_DT13_1)
            MyBase.New(N,Core,PortOwner)
        End Sub
    End Class
    End Class 
    ''' <summary>
    ''' Text-box control wrapped by the DT13_1 core; its GetSimCore follows the same lazy,
    ''' reflective wiring as Out_SCI_D10.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class Out_SCI_DT13_1
        Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "Out_SCI_DT13_1:OutputTextBox"
    Private LastScanTime As System.TimeSpan

        <Description("Control Tooltip") _
           , Category("SySim")> _
        Public Property SySimTooltip As String
            Get
                Return _SySimTooltip
            End Get
            Set(value As String)
                _SySimTooltip = value
            End Set
        End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The name given to the core comes from the subsystem prefix and the control name, in
            ' the same way as for D10.
            SimCore = New Out_SCI_DT13_1_OutputTextBox_In_SubS_LS_SR("SubS_LS_SR.Out_SCI_DT13_1",Me)
            Dim p as Type = Me.GetType
            Do Until p.BaseType Is Nothing  
                Dim inf As System.Reflection.PropertyInfo = p.BaseType.GetProperty("SimCore", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance)
                If Not inf Is Nothing Then inf.SetValue(Me,SimCore,Nothing)
                p = p.BaseType
            Loop
            ' The cast type matches the String port created in the DT13_1 core constructor.
            inp = DirectCast(SimCore.GetInPorts("inp"),OInputPort(Of String))
        End If
        Return simcore
    End Function
    End Class 
''' <summary>
''' Core for Out_SCI_DT13_3, again with a single String "inp" port.
''' </summary>
Public Class Out_SCI_DT13_3_OutputTextBox_In_SubS_LS_SR
        Inherits OSimDeviceCore
        Public Overloads Overrides Sub Bind(ByVal ErrList as OErrorList)
            Dim temp_outobj as OSimDeviceCore = nothing
            MyBase.UnBind
        End Sub
    Public Sub New(ByVal N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
            MyBase.New(CType(D,OISimDevice),N)
            Me.SetStudioId("b86f0f0f-1abe-457d-b4dd-9737f603860b")
            ' The owning control must be Out_SCI_DT13_3 for this cast to succeed.
            Dim insobj1 as Object = New InputPort_inp("inp",Me,Ctype(D,Out_SCI_DT13_3))
			insobj1.SetStudioId("b9095db5-9626-4777-8d6d-06abcb1f5652")
    End Sub
    Public Class InputPort_inp
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner as Out_SCI_DT13_3)
            MyBase.New(N,Core,PortOwner)
        End Sub
    End Class
    End Class 
    ''' <summary>
    ''' Third text-box control; it has no simulation event handlers, so it only shows what its port
    ''' receives.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class Out_SCI_DT13_3
        Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "Out_SCI_DT13_3:OutputTextBox"
    Private LastScanTime As System.TimeSpan

        <Description("Control Tooltip") _
           , Category("SySim")> _
        Public Property SySimTooltip As String
            Get
                Return _SySimTooltip
            End Get
            Set(value As String)
                _SySimTooltip = value
            End Set
        End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' A second GetSimCore call never reaches this line, so the core and its port are
            ' created only once per control.
            SimCore = New Out_SCI_DT13_3_OutputTextBox_In_SubS_LS_SR("SubS_LS_SR.Out_SCI_DT13_3",Me)
            Dim p as Type = Me.GetType
            Do Until p.BaseType Is Nothing  
                Dim inf As System.Reflection.PropertyInfo = p.BaseType.GetProperty("SimCore", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance)
                If Not inf Is Nothing Then inf.SetValue(Me,SimCore,Nothing)
                p = p.BaseType
            Loop
            inp = DirectCast(SimCore.GetInPorts("inp"),OInputPort(Of String))
        End If
        Return simcore
    End Function
    End Class 
''' <summary>
''' Core for the T12 pulse indicator; its input port carries EULYNX_Profile.Data_Types.PulsedIn
''' instead of String.
''' </summary>
Public Class Out_SCI_T12_PulseIndicator_In_SubS_LS_SR
        Inherits OSimDeviceCore
        Public Overloads Overrides Sub Bind(ByVal ErrList as OErrorList)
            Dim temp_outobj as OSimDeviceCore = nothing
            MyBase.UnBind
        End Sub
    ''' <summary>
    ''' D is typed as the PulseIndicator base class, but the cast below still requires an
    ''' Out_SCI_T12.
    ''' </summary>
    Public Sub New(ByVal N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
            MyBase.New(CType(D,OISimDevice),N)
            Me.SetStudioId("22c0f3a3-e02b-4e56-8226-0d1a395d257a")
            Dim insobj1 as Object = New InputPort_inp("inp",Me,Ctype(D,Out_SCI_T12))
			insobj1.SetStudioId("6ac46dc6-de83-416b-a996-51e963c1c394")
    End Sub
    ''' <summary>
    ''' Port typed as PulsedIn, so only sources of that type can connect to it.
    ''' </summary>
    Public Class InputPort_inp
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner as Out_SCI_T12)
            MyBase.New(N,Core,PortOwner)
        End Sub
    End Class
    End Class 
    ''' <summary>
    ''' Pulse-indicator control that, unlike the text boxes, reacts to simulation events raised by
    ''' its core.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class Out_SCI_T12
        Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "Out_SCI_T12:PulseIndicator"
    Private LastScanTime As System.TimeSpan

        <Description("Control Tooltip") _
           , Category("SySim")> _
        Public Property SySimTooltip As String
            Get
                Return _SySimTooltip
            End Get
            Set(value As String)
                _SySimTooltip = value
            End Set
        End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Out_SCI_T12_PulseIndicator_In_SubS_LS_SR("SubS_LS_SR.Out_SCI_T12",Me)
            Dim p as Type = Me.GetType
            Do Until p.BaseType Is Nothing  
                Dim inf As System.Reflection.PropertyInfo = p.BaseType.GetProperty("SimCore", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance)
                If Not inf Is Nothing Then inf.SetValue(Me,SimCore,Nothing)
                p = p.BaseType
            Loop
            ' This cast must use PulsedIn to match the port type, because DirectCast does not
            ' convert between port types with different generic arguments.
            inp = DirectCast(SimCore.GetInPorts("inp"),OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))
        End If
        Return simcore
    End Function
''' <summary>
''' Runs each time the core raises OnAdvanceTo; Tm is the target simulation time, and it is passed
''' to SMQueueStep with a new, default Duration.
''' </summary>
Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
	' A new Duration object is created on every advance, so no value carries over from one step to
	' the next.
	Dim dur as New SMSupport.Duration
	SMQueueStep(Tm,dur)
End Sub

''' <summary>
''' Fires on simulation start, but only after GetSimCore has set SimCore; before that, nothing is
''' subscribed.
''' </summary>
Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
    ' The state-machine setup is called with False each time a simulation starts.
    SMGInitialize(false)
End Sub

''' <summary>
''' Pairs with the start handler: SMGTerminate is called when the core reports that the simulation
''' has ended.
''' </summary>
Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
    SMGTerminate()
End Sub

    End Class 
''' <summary>
''' Core for the T13 pulse indicator, built like the T12 core with a PulsedIn "inp" port.
''' </summary>
Public Class Out_SCI_T13_PulseIndicator_In_SubS_LS_SR
        Inherits OSimDeviceCore
        Public Overloads Overrides Sub Bind(ByVal ErrList as OErrorList)
            Dim temp_outobj as OSimDeviceCore = nothing
            MyBase.UnBind
        End Sub
    Public Sub New(ByVal N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
            MyBase.New(CType(D,OISimDevice),N)
            Me.SetStudioId("c33695a2-645d-4eb6-88c6-13e9d37bea42")
            ' The owner cast requires an Out_SCI_T13 instance.
            Dim insobj1 as Object = New InputPort_inp("inp",Me,Ctype(D,Out_SCI_T13))
			insobj1.SetStudioId("73bae533-336e-4bb8-ad86-7dd1f162502b")
    End Sub
    Public Class InputPort_inp
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner as Out_SCI_T13)
            MyBase.New(N,Core,PortOwner)
        End Sub
    End Class
    End Class 
    ''' <summary>
    ''' T13 indicator; it handles the same lifecycle events as T12 through its own SimCore field.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class Out_SCI_T13
        Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "Out_SCI_T13:PulseIndicator"
    Private LastScanTime As System.TimeSpan

        <Description("Control Tooltip") _
           , Category("SySim")> _
        Public Property SySimTooltip As String
            Get
                Return _SySimTooltip
            End Get
            Set(value As String)
                _SySimTooltip = value
            End Set
        End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Out_SCI_T13_PulseIndicator_In_SubS_LS_SR("SubS_LS_SR.Out_SCI_T13",Me)
            Dim p as Type = Me.GetType
            Do Until p.BaseType Is Nothing  
                Dim inf As System.Reflection.PropertyInfo = p.BaseType.GetProperty("SimCore", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance)
                If Not inf Is Nothing Then inf.SetValue(Me,SimCore,Nothing)
                p = p.BaseType
            Loop
            inp = DirectCast(SimCore.GetInPorts("inp"),OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))
        End If
        Return simcore
    End Function
''' <summary>
''' Same advance handling as T12: each OnAdvanceTo queues one step at Tm with a new Duration.
''' </summary>
Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
	Dim dur as New SMSupport.Duration
	SMQueueStep(Tm,dur)
End Sub

Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
    SMGInitialize(false)
End Sub

Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
    SMGTerminate()
End Sub

    End Class 
''' <summary>
''' Core for the T14 pulse indicator, also with a PulsedIn port.
''' </summary>
Public Class Out_SCI_T14_PulseIndicator_In_SubS_LS_SR
        Inherits OSimDeviceCore
        Public Overloads Overrides Sub Bind(ByVal ErrList as OErrorList)
            Dim temp_outobj as OSimDeviceCore = nothing
            MyBase.UnBind
        End Sub
    Public Sub New(ByVal N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
            MyBase.New(CType(D,OISimDevice),N)
            Me.SetStudioId("1f878309-3b56-4e32-bcff-576aac8a11a7")
            ' An Out_SCI_T14 control is needed here; any other indicator class fails the cast.
            Dim insobj1 as Object = New InputPort_inp("inp",Me,Ctype(D,Out_SCI_T14))
			insobj1.SetStudioId("9e90b7df-0a39-4341-9800-ecda3c153b6e")
    End Sub
    Public Class InputPort_inp
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner as Out_SCI_T14)
            MyBase.New(N,Core,PortOwner)
        End Sub
    End Class
    End Class 
    ''' <summary>
    ''' T14 indicator; its wiring and event handling match T12 and T13.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class Out_SCI_T14
        Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "Out_SCI_T14:PulseIndicator"
    Private LastScanTime As System.TimeSpan

        <Description("Control Tooltip") _
           , Category("SySim")> _
        Public Property SySimTooltip As String
            Get
                Return _SySimTooltip
            End Get
            Set(value As String)
                _SySimTooltip = value
            End Set
        End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The core name passed here is the one that identifies this core inside the framework.
            SimCore = New Out_SCI_T14_PulseIndicator_In_SubS_LS_SR("SubS_LS_SR.Out_SCI_T14",Me)
            Dim p as Type = Me.GetType
            Do Until p.BaseType Is Nothing  
                Dim inf As System.Reflection.PropertyInfo = p.BaseType.GetProperty("SimCore", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance)
                If Not inf Is Nothing Then inf.SetValue(Me,SimCore,Nothing)
                p = p.BaseType
            Loop
            inp = DirectCast(SimCore.GetInPorts("inp"),OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))
        End If
        Return simcore
    End Function
''' <summary>
''' Each advance notice becomes one SMQueueStep call with the given target time.
''' </summary>
Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
	Dim dur as New SMSupport.Duration
	SMQueueStep(Tm,dur)
End Sub

Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
    SMGInitialize(false)
End Sub

Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
    SMGTerminate()
End Sub

    End Class 
''' <summary>
''' Core for the T15 pulse indicator, with a PulsedIn "inp" port.
''' </summary>
Public Class Out_SCI_T15_PulseIndicator_In_SubS_LS_SR
        Inherits OSimDeviceCore
        Public Overloads Overrides Sub Bind(ByVal ErrList as OErrorList)
            Dim temp_outobj as OSimDeviceCore = nothing
            MyBase.UnBind
        End Sub
    Public Sub New(ByVal N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
            MyBase.New(CType(D,OISimDevice),N)
            Me.SetStudioId("e96cd3e6-8c81-41dd-bee7-166783bc1614")
            ' The owner cast ties this core to Out_SCI_T15.
            Dim insobj1 as Object = New InputPort_inp("inp",Me,Ctype(D,Out_SCI_T15))
			insobj1.SetStudioId("edc1be9f-5131-4b53-af39-f332cd06abbd")
    End Sub
    Public Class InputPort_inp
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner as Out_SCI_T15)
            MyBase.New(N,Core,PortOwner)
        End Sub
    End Class
    End Class 
    ''' <summary>
    ''' T15 indicator; it handles the same start, advance and end events as the other pulse
    ''' indicators.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class Out_SCI_T15
        Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "Out_SCI_T15:PulseIndicator"
    Private LastScanTime As System.TimeSpan

        <Description("Control Tooltip") _
           , Category("SySim")> _
        Public Property SySimTooltip As String
            Get
                Return _SySimTooltip
            End Get
            Set(value As String)
                _SySimTooltip = value
            End Set
        End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Out_SCI_T15_PulseIndicator_In_SubS_LS_SR("SubS_LS_SR.Out_SCI_T15",Me)
            Dim p as Type = Me.GetType
            Do Until p.BaseType Is Nothing  
                Dim inf As System.Reflection.PropertyInfo = p.BaseType.GetProperty("SimCore", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance)
                If Not inf Is Nothing Then inf.SetValue(Me,SimCore,Nothing)
                p = p.BaseType
            Loop
            inp = DirectCast(SimCore.GetInPorts("inp"),OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))
        End If
        Return simcore
    End Function
''' <summary>
''' The advance handler queues a step at Tm, as in the other indicators.
''' </summary>
Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
	Dim dur as New SMSupport.Duration
	SMQueueStep(Tm,dur)
End Sub

Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
    SMGInitialize(false)
End Sub

''' <summary>
''' Termination follows the framework's end event, so SMGTerminate runs once for each simulation end
''' it receives.
''' </summary>
Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
    SMGTerminate()
End Sub

    End Class 
''' <summary>
''' Core for the SMI_T19 pulse indicator; its PulsedIn "inp" port is owned by an Out_SMI_T19
''' control.
''' </summary>
Public Class Out_SMI_T19_PulseIndicator_In_SubS_LS_SR
        Inherits OSimDeviceCore
        Public Overloads Overrides Sub Bind(ByVal ErrList as OErrorList)
            Dim temp_outobj as OSimDeviceCore = nothing
            MyBase.UnBind
        End Sub
    Public Sub New(ByVal N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
            MyBase.New(CType(D,OISimDevice),N)
            Me.SetStudioId("00c82026-c28d-473f-94d2-5d137b89c708")
            ' The cast requires D to be an Out_SMI_T19, otherwise this throws
            ' InvalidCastException.
            Dim insobj1 as Object = New InputPort_inp("inp",Me,Ctype(D,Out_SMI_T19))
			insobj1.SetStudioId("90618844-47cf-4796-9ff9-9138b8c7a7a0")
    End Sub
    Public Class InputPort_inp
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner as Out_SMI_T19)
            MyBase.New(N,Core,PortOwner)
        End Sub
    End Class
    End Class 
End Namespace
