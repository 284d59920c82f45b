' Connects on-screen indicator controls to a simulation framework. Each control class creates one
' core object the first time GetSimCore is called. That core owns one input port named "inp", and
' the control keeps a typed reference to that port. Reflection then pushes the same core into any
' SimCore property declared on the control's ancestor types. Because SimCore is declared
' WithEvents, assigning it attaches the pulse indicators' handlers: advancing time queues a
' state-machine step, simulation start initializes the state machine, and simulation end
' terminates it.
Imports System.ComponentModel
Imports SySimFWK
Imports SMSupport
Imports EULYNX_Profile
Imports EULYNX_Profile.Data_Types

Namespace NEW_Simulator_LS.SubS_LS_SRPackage
<ToolboxItem(True)> _
Partial Public Class Out_S_SCI_DT7
    Inherits Controls.OutputTextBox.OutputTextBox
    Implements OISimDevice


    ''' <summary>
    ''' Assigning this WithEvents field wires every Handles SimCore.* handler in the class, so no
    ''' simulation event reaches the control until GetSimCore has run once.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As TimeSpan
    ''' <summary>
    ''' Default tooltip text has the form "ClassName:ControlKind"; the SySimTooltip property reads
    ''' and writes it.
    ''' </summary>
    Private _SySimTooltip As String = "Out_S_SCI_DT7:OutputTextBox"

    ''' <summary>
    ''' Creates the core lazily and returns the same instance on every later call. The Nothing check
    ''' keeps a second core from being built, which would rebind the events and replace the port
    ''' reference.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The dotted string names this device inside its subsystem; it is passed together with
            ' the control itself.
            SimCore = New Out_S_SCI_DT7_OutputTextBox_In_SubS_LS_SR("SubS_LS_SR.Out_S_SCI_DT7", Me)
            ' The search starts at the base type, not at this class, because SimCore here is a
            ' field and GetProperty finds only properties.
            Dim as_base As System.Type = Me.GetType.BaseType
            Dim as_this As System.Reflection.PropertyInfo

            ' Climbs the inheritance chain until BaseType returns Nothing past System.Object, so
            ' an ancestor at any depth can receive the core.
            While as_base IsNot Nothing
                as_this = as_base.GetProperty("SimCore", System.Reflection.BindingFlags.NonPublic _
                                                Or System.Reflection.BindingFlags.Instance _
                                                Or System.Reflection.BindingFlags.Public _
                                                Or System.Reflection.BindingFlags.IgnoreCase)
                ' Each ancestor that exposes a SimCore property, public or not and matched without
                ' regard to case, gets the same core. The base control then works with the object
                ' this class created and does not build its own.
                If as_this IsNot Nothing Then as_this.SetValue(Me, SimCore, Nothing)
                as_base = as_base.BaseType
            End While
            ' Fetches the port registered on the core under the key "inp" and casts it to a
            ' String-typed port. If no port with that name and type exists, the cast fails here
            ' rather than later at runtime.
            inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of String))

        End If

        Return SimCore
    End Function

    ''' <summary>
    ''' These attributes place the tooltip under a "SySim" group in the designer's property grid.
    ''' </summary>
    <Category("SySim")> _
    <Description("Control Tooltip")> _
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property
End Class

''' <summary>
''' Simulation core for the T1 pulse indicator; it carries a fixed studio identifier and a single
''' PulsedIn input port.
''' </summary>
Public Class Out_S_SCI_T1_PulseIndicator_In_SubS_LS_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' The base constructor takes the device first and the name second, the reverse of this
    ''' constructor's parameter order, so keep the order when editing.
    ''' </summary>
    Public Sub New(N As String, D As Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        Me.SetStudioId("01f06024-017a-4567-9afb-93d483a62177")

        ' The port is held As Object, so the SetStudioId call on the next line is late-bound and
        ' resolved at runtime. The name "inp" must match the key the control later passes to
        ' GetInPorts.
        Dim NewInPort As Object = New InputPort_inp("inp", Me, D)
        NewInPort.SetStudioId("7a1e6147-9199-4df7-9409-93b3da94a0a4")
    End Sub
    Public Overrides Sub Bind(ErrList As OErrorList)

        MyBase.UnBind()
    End Sub


    ''' <summary>
    ''' Input port typed to PulsedIn. Its owner parameter is the concrete Out_S_SCI_T1 control, not
    ''' the general PulseIndicator.
    ''' </summary>
    Public Class InputPort_inp
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        ''' <summary>
        ''' The core passes its PulseIndicator argument here, so the implicit narrowing conversion
        ''' throws InvalidCastException unless that object really is an Out_S_SCI_T1. GetSimCore
        ''' meets this by passing Me.
        ''' </summary>
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Out_S_SCI_T1)
            MyBase.New(N, Core, PortOwner)

        End Sub

    End Class
End Class

<ToolboxItem(True)> _
Partial Public Class Out_S_SCI_T1
    Inherits Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice

    ''' <summary>
    ''' Same lazily assigned, event-wired core reference as in the text-box control. Here it also
    ''' drives the three handlers at the end of the class.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As TimeSpan
    Private _SySimTooltip As String = "Out_S_SCI_T1:PulseIndicator"

    ''' <summary>
    ''' Follows the same create-once, propagate, cache-port sequence, but builds the T1
    ''' pulse-indicator core.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Out_S_SCI_T1_PulseIndicator_In_SubS_LS_SR("SubS_LS_SR.Out_S_SCI_T1", Me)
            Dim as_base As System.Type = Me.GetType.BaseType
            Dim as_this As System.Reflection.PropertyInfo

            ' Each ancestor of PulseIndicator is checked in turn, starting with PulseIndicator
            ' itself, until BaseType returns Nothing.
            While as_base IsNot Nothing
                as_this = as_base.GetProperty("SimCore", System.Reflection.BindingFlags.NonPublic _
                                                Or System.Reflection.BindingFlags.Instance _
                                                Or System.Reflection.BindingFlags.Public _
                                                Or System.Reflection.BindingFlags.IgnoreCase)
                If as_this IsNot Nothing Then as_this.SetValue(Me, SimCore, Nothing)
                as_base = as_base.BaseType
            End While
            ' The port is cast to the PulsedIn type, which matches the generic argument of the
            ' core's InputPort_inp.
            inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))

        End If

        Return SimCore
    End Function

    ''' <summary>
    ''' Designer-visible tooltip text, grouped under "SySim"; a changed value replaces the default
    ''' "Out_S_SCI_T1:PulseIndicator".
    ''' </summary>
    <Category("SySim")> _
    <Description("Control Tooltip")> _
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    ''' <summary>
    ''' Runs whenever the core raises OnAdvanceTo. It passes the target simulation time, together
    ''' with a newly constructed Duration, to SMQueueStep.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim dur As New Duration
        SMQueueStep(Tm, dur)
    End Sub

    ''' <summary>
    ''' Starts the state machine when the simulation begins. The Boolean argument is passed through
    ''' unchanged.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    ''' <summary>
    ''' Shuts the state machine down when the simulation ends. It pairs with the SMGInitialize call
    ''' made at start.
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class


''' <summary>
''' Core for the T12 indicator. Its structure matches the T1 core, but it has its own studio
''' identifiers and owner type.
''' </summary>
Public Class Out_S_SCI_T12_PulseIndicator_In_SubS_LS_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' The argument order is swapped for the base call, exactly as in the T1 core.
    ''' </summary>
    Public Sub New(N As String, D As Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        Me.SetStudioId("33965495-3457-4600-906a-b990e874ef72")

        Dim NewInPort As Object = New InputPort_inp("inp", Me, D)
        NewInPort.SetStudioId("ff62fa39-5087-439c-aacf-7f58a00e152a")
    End Sub
    Public Overrides Sub Bind(ErrList As OErrorList)

        MyBase.UnBind()
    End Sub


    Public Class InputPort_inp
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        ''' <summary>
        ''' The owner must be an Out_S_SCI_T12 at runtime, because the PulseIndicator received from
        ''' the core is narrowed implicitly.
        ''' </summary>
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Out_S_SCI_T12)
            MyBase.New(N, Core, PortOwner)

        End Sub

    End Class
End Class

<ToolboxItem(True)> _
Partial Public Class Out_S_SCI_T12
    Inherits Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As TimeSpan
    Private _SySimTooltip As String = "Out_S_SCI_T12:PulseIndicator"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' The core is created only on the first call. Later calls skip the reflection walk and the
        ' port lookup.
        If SimCore Is Nothing Then
            SimCore = New Out_S_SCI_T12_PulseIndicator_In_SubS_LS_SR("SubS_LS_SR.Out_S_SCI_T12", Me)
            Dim as_base As System.Type = Me.GetType.BaseType
            Dim as_this As System.Reflection.PropertyInfo

            While as_base IsNot Nothing
                as_this = as_base.GetProperty("SimCore", System.Reflection.BindingFlags.NonPublic _
                                                Or System.Reflection.BindingFlags.Instance _
                                                Or System.Reflection.BindingFlags.Public _
                                                Or System.Reflection.BindingFlags.IgnoreCase)
                If as_this IsNot Nothing Then as_this.SetValue(Me, SimCore, Nothing)
                as_base = as_base.BaseType
            End While
            ' Caches the typed port so the control reads the same port object the T12 core
            ' registered as "inp".
            inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))

        End If

        Return SimCore
    End Function

    <Category("SySim")> _
    <Description("Control Tooltip")> _
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    ''' <summary>
    ''' Each time advance is forwarded to the state machine as a queued step with a default
    ''' Duration.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim dur As New Duration
        SMQueueStep(Tm, dur)
    End Sub

    ''' <summary>
    ''' Initialization depends on the WithEvents wiring set up in GetSimCore, so it fires only after
    ''' that method has run.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    ''' <summary>
    ''' Termination counterpart of the start handler above.
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class


''' <summary>
''' Core for the T2 indicator, laid out like the other pulse-indicator cores in this namespace.
''' </summary>
Public Class Out_S_SCI_T2_PulseIndicator_In_SubS_LS_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' Name and device reach the base constructor in reversed order, and the studio identifier is
    ''' set immediately after.
    ''' </summary>
    Public Sub New(N As String, D As Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        Me.SetStudioId("e8bf0ea1-3ab5-44c5-998b-311b9f060e12")

        Dim NewInPort As Object = New InputPort_inp("inp", Me, D)
        NewInPort.SetStudioId("94d23e2b-474c-4c18-b05d-e9971412e412")
    End Sub
    Public Overrides Sub Bind(ErrList As OErrorList)

        MyBase.UnBind()
    End Sub


    Public Class InputPort_inp
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        ''' <summary>
        ''' The implicit cast to Out_S_SCI_T2 requires that the core was constructed with that
        ''' control.
        ''' </summary>
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Out_S_SCI_T2)
            MyBase.New(N, Core, PortOwner)

        End Sub

    End Class
End Class

<ToolboxItem(True)> _
Partial Public Class Out_S_SCI_T2
    Inherits Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As TimeSpan
    Private _SySimTooltip As String = "Out_S_SCI_T2:PulseIndicator"

    ''' <summary>
    ''' Lazy creation for the T2 control. The reflection loop stops once BaseType returns Nothing.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Out_S_SCI_T2_PulseIndicator_In_SubS_LS_SR("SubS_LS_SR.Out_S_SCI_T2", Me)
            Dim as_base As System.Type = Me.GetType.BaseType
            Dim as_this As System.Reflection.PropertyInfo

            While as_base IsNot Nothing
                as_this = as_base.GetProperty("SimCore", System.Reflection.BindingFlags.NonPublic _
                                                Or System.Reflection.BindingFlags.Instance _
                                                Or System.Reflection.BindingFlags.Public _
                                                Or System.Reflection.BindingFlags.IgnoreCase)
                If as_this IsNot Nothing Then as_this.SetValue(Me, SimCore, Nothing)
                as_base = as_base.BaseType
            End While
            ' A port missing under "inp", or one of a different generic type, makes this cast
            ' throw.
            inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))

        End If

        Return SimCore
    End Function

    <Category("SySim")> _
    <Description("Control Tooltip")> _
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    ''' <summary>
    ''' Queues a state-machine step for the given simulation time.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim dur As New Duration
        SMQueueStep(Tm, dur)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class


''' <summary>
''' Core for the T6 indicator, with its own studio identifiers and the same single PulsedIn port.
''' </summary>
Public Class Out_S_SCI_T6_PulseIndicator_In_SubS_LS_SR
    Inherits OSimDeviceCore

    Public Sub New(N As String, D As Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        Me.SetStudioId("c3c2c65e-2c7a-448b-94c5-57f21a2e4097")

        Dim NewInPort As Object = New InputPort_inp("inp", Me, D)
        NewInPort.SetStudioId("2c65090b-ba71-41e9-a235-6a821036be11")
    End Sub
    Public Overrides Sub Bind(ErrList As OErrorList)

        MyBase.UnBind()
    End Sub


    Public Class InputPort_inp
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        ''' <summary>
        ''' The owner parameter is typed to Out_S_SCI_T6; any other PulseIndicator fails the
        ''' implicit conversion.
        ''' </summary>
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Out_S_SCI_T6)
            MyBase.New(N, Core, PortOwner)

        End Sub

    End Class
End Class

<ToolboxItem(True)> _
Partial Public Class Out_S_SCI_T6
    Inherits Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As TimeSpan
    Private _SySimTooltip As String = "Out_S_SCI_T6:PulseIndicator"

    ''' <summary>
    ''' Same once-only core setup; ancestors that expose SimCore receive this instance.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Out_S_SCI_T6_PulseIndicator_In_SubS_LS_SR("SubS_LS_SR.Out_S_SCI_T6", Me)
            Dim as_base As System.Type = Me.GetType.BaseType
            Dim as_this As System.Reflection.PropertyInfo

            While as_base IsNot Nothing
                as_this = as_base.GetProperty("SimCore", System.Reflection.BindingFlags.NonPublic _
                                                Or System.Reflection.BindingFlags.Instance _
                                                Or System.Reflection.BindingFlags.Public _
                                                Or System.Reflection.BindingFlags.IgnoreCase)
                If as_this IsNot Nothing Then as_this.SetValue(Me, SimCore, Nothing)
                as_base = as_base.BaseType
            End While
            inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))

        End If

        Return SimCore
    End Function

    <Category("SySim")> _
    <Description("Control Tooltip")> _
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    ''' <summary>
    ''' Forwards each advance in simulation time to SMQueueStep, as the other pulse indicators do.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim dur As New Duration
        SMQueueStep(Tm, dur)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class


''' <summary>
''' Core for the T7 indicator, identical in structure to the other pulse-indicator cores.
''' </summary>
Public Class Out_S_SCI_T7_PulseIndicator_In_SubS_LS_SR
    Inherits OSimDeviceCore

    Public Sub New(N As String, D As Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        Me.SetStudioId("26d6c61f-b28c-4c56-bc24-987ac49117d1")

        Dim NewInPort As Object = New InputPort_inp("inp", Me, D)
        NewInPort.SetStudioId("b73b5808-fc78-485c-8399-4ed132073e50")
    End Sub
    Public Overrides Sub Bind(ErrList As OErrorList)

        MyBase.UnBind()
    End Sub


    Public Class InputPort_inp
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        ''' <summary>
        ''' The PulseIndicator passed by the core must actually be an Out_S_SCI_T7.
        ''' </summary>
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Out_S_SCI_T7)
            MyBase.New(N, Core, PortOwner)

        End Sub

    End Class
End Class

<ToolboxItem(True)> _
Partial Public Class Out_S_SCI_T7
    Inherits Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As TimeSpan
    Private _SySimTooltip As String = "Out_S_SCI_T7:PulseIndicator"

    ''' <summary>
    ''' Creates and propagates the T7 core on first use, then caches its "inp" port.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Out_S_SCI_T7_PulseIndicator_In_SubS_LS_SR("SubS_LS_SR.Out_S_SCI_T7", Me)
            Dim as_base As System.Type = Me.GetType.BaseType
            Dim as_this As System.Reflection.PropertyInfo

            While as_base IsNot Nothing
                as_this = as_base.GetProperty("SimCore", System.Reflection.BindingFlags.NonPublic _
                                                Or System.Reflection.BindingFlags.Instance _
                                                Or System.Reflection.BindingFlags.Public _
                                                Or System.Reflection.BindingFlags.IgnoreCase)
                If as_this IsNot Nothing Then as_this.SetValue(Me, SimCore, Nothing)
                as_base = as_base.BaseType
            End While
            inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))

        End If

        Return SimCore
    End Function

    <Category("SySim")> _
    <Description("Control Tooltip")> _
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    ''' <summary>
    ''' Advances the state machine by queuing a step at the requested time.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim dur As New Duration
        SMQueueStep(Tm, dur)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class


''' <summary>
''' Core for the T8 indicator. It registers one PulsedIn port under the name "inp".
''' </summary>
Public Class Out_S_SCI_T8_PulseIndicator_In_SubS_LS_SR
    Inherits OSimDeviceCore

    Public Sub New(N As String, D As Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        Me.SetStudioId("1edc65bc-7e8c-4565-8a6b-6aca51f990cc")

        Dim NewInPort As Object = New InputPort_inp("inp", Me, D)
        NewInPort.SetStudioId("276631d5-7e9f-4f2c-a8fe-4bf07868b0cf")
    End Sub
    Public Overrides Sub Bind(ErrList As OErrorList)

        MyBase.UnBind()
    End Sub


    Public Class InputPort_inp
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        ''' <summary>
        ''' The owner must be an Out_S_SCI_T8 for the implicit narrowing from PulseIndicator to
        ''' succeed.
        ''' </summary>
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Out_S_SCI_T8)
            MyBase.New(N, Core, PortOwner)

        End Sub

    End Class
End Class

<ToolboxItem(True)> _
Partial Public Class Out_S_SCI_T8
    Inherits Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As TimeSpan
    Private _SySimTooltip As String = "Out_S_SCI_T8:PulseIndicator"

    ''' <summary>
    ''' Lazy setup for the T8 control, following the same steps as the classes above.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Out_S_SCI_T8_PulseIndicator_In_SubS_LS_SR("SubS_LS_SR.Out_S_SCI_T8", Me)
            Dim as_base As System.Type = Me.GetType.BaseType
            Dim as_this As System.Reflection.PropertyInfo

            While as_base IsNot Nothing
                as_this = as_base.GetProperty("SimCore", System.Reflection.BindingFlags.NonPublic _
                                                Or System.Reflection.BindingFlags.Instance _
                                                Or System.Reflection.BindingFlags.Public _
                                                Or System.Reflection.BindingFlags.IgnoreCase)
                If as_this IsNot Nothing Then as_this.SetValue(Me, SimCore, Nothing)
                as_base = as_base.BaseType
            End While
            inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))

        End If

        Return SimCore
    End Function

    <Category("SySim")> _
    <Description("Control Tooltip")> _
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    ''' <summary>
    ''' Runs on each core advance and queues a state-machine step with a default Duration.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim dur As New Duration
        SMQueueStep(Tm, dur)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    ''' <summary>
    ''' Ends the state machine when the simulation stops, balancing SMGInitialize.
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class

End Namespace
