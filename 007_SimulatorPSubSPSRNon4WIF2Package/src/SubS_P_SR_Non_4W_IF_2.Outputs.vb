' Connects seven on-screen output controls, three text boxes and four pulse indicators, to the
' simulation framework by pairing each control with a core object. A control creates its core on
' the first GetSimCore call. The core's constructor registers one input port named "inp", and
' GetSimCore then hands the core to base-class SimCore properties by reflection and reads the port
' back by that name. Each pulse indicator also handles the core's start, advance and end events,
' which can only arrive after GetSimCore has assigned the WithEvents field. The text boxes handle
' no events.
Imports SySimFWK
Imports SMSupport
Imports System.ComponentModel


''' <summary>
''' Core for the Out_S_SCI_D60 text box. It owns the single String input port and carries the fixed
''' identifiers linking it to its design element.
''' </summary>
Public Class Out_S_SCI_D60_OutputTextBox_In_SubS_P_SR_Non_4W_IF_2 : Inherits OSimDeviceCore
    ''' <summary>
    ''' ErrList is never read; the override only calls the base UnBind, so this core adds no binding
    ''' checks.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        MyBase.UnBind()

    End Sub

    ''' <summary>
    ''' D is cast both to OISimDevice and to Out_S_SCI_D60, so passing any other OutputTextBox
    ''' throws InvalidCastException; in practice the only caller is the control's own GetSimCore.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        MyBase.New(DirectCast(D, OISimDevice), N)
        MyBase.SetStudioId("d9f50f40-4bb7-41f4-ad0d-4501eb133cf0")
        ' The port is kept only in an Object local, so SetStudioId below is resolved late-bound at
        ' run time; later code finds the port again through GetInPorts("inp"), so this name and
        ' that lookup must stay identical.
        Dim TempPort As Object = New InputPort_inp("inp", Me, DirectCast(D, Out_S_SCI_D60))
        TempPort.SetStudioId("0d6869b3-d634-41f8-9d11-20205d053c86")
    End Sub
    ''' <summary>
    ''' Input port typed to String values, with its owner typed as the concrete control rather than
    ''' the base text box.
    ''' </summary>
    Public Class InputPort_inp : Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Out_S_SCI_D60)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

<ToolboxItem(True)> _
Public Class Out_S_SCI_D60 : Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Implements OISimDevice
    ''' <summary>
    ''' Being WithEvents, assigning this field is what attaches any Handles-declared handlers; it
    ''' stays Nothing until GetSimCore runs.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

    ''' <summary>
    ''' Default tooltip text, in the form control name, a colon, then base control type, editable
    ''' through SySimTooltip.
    ''' </summary>
    Private _SySimTooltip As String = "Out_S_SCI_D60:OutputTextBox"
    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Category and Description group and label the property in a designer property grid.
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
    ''' Creates the core lazily, and only once per control instance; every later call returns the
    ''' same object.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The core's name is a fixed string, so every instance of this control class gets the
            ' same name.
            SimCore = New Out_S_SCI_D60_OutputTextBox_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Out_S_SCI_D60", Me)
            Dim DerivedType = Me.GetType()
            Dim BaseType = DerivedType.BaseType
            ' Walks the inheritance chain starting at the immediate base type, for example
            ' OutputTextBox and its ancestors up to Object. At each level it looks up an instance
            ' property named SimCore, public or not and in any letter case. Inherited public
            ' properties are found again at lower levels, so the same property may be set more
            ' than once.
            While (BaseType IsNot Nothing)
                Dim FoundProperty = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If FoundProperty IsNot Nothing Then
                    ' Gives the base control the same core object this class holds; Nothing means
                    ' the property takes no index arguments.
                    FoundProperty.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            End While
            ' The "inp" member is filled from the core by name; if the constructor's port name
            ' changed, this lookup would no longer find it.
            Me.inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore
    End Function


End Class

''' <summary>
''' Pulse-indicator core for Out_S_SCI_T12, shaped like the text-box core but with a PulsedIn-typed
''' port.
''' </summary>
Public Class Out_S_SCI_T12_PulseIndicator_In_SubS_P_SR_Non_4W_IF_2 : Inherits OSimDeviceCore
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        MyBase.UnBind()

    End Sub

    ''' <summary>
    ''' The cast to Out_S_SCI_T12 means only that control class can build this core without an
    ''' InvalidCastException.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(DirectCast(D, OISimDevice), N)
        MyBase.SetStudioId("5302f31e-710a-4c3b-8307-5285e03fd85b")
        Dim TempPort As Object = New InputPort_inp("inp", Me, DirectCast(D, Out_S_SCI_T12))
        TempPort.SetStudioId("d1069540-cbbe-4075-a439-ae7696a4cbda")
    End Sub
    ''' <summary>
    ''' Port carrying PulsedIn values rather than strings.
    ''' </summary>
    Public Class InputPort_inp : Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Out_S_SCI_T12)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

<ToolboxItem(True)> _
Public Class Out_S_SCI_T12 : Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice
    ''' <summary>
    ''' Assigning this field in GetSimCore wires the three Handles subs below; before that they
    ''' never run.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Out_S_SCI_T12:PulseIndicator"
    Private LastScanTime As TimeSpan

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

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' Same lazy creation as the text boxes; the fixed name combines the subsystem prefix
            ' with this control's name.
            SimCore = New Out_S_SCI_T12_PulseIndicator_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Out_S_SCI_T12", Me)
            Dim DerivedType = Me.GetType()
            Dim BaseType = DerivedType.BaseType
            ' Reflection walk identical to the text-box version: base types only, any-case
            ' SimCore, public or non-public.
            While (BaseType IsNot Nothing)
                Dim FoundProperty = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If FoundProperty IsNot Nothing Then
                    FoundProperty.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            End While
            ' Binds the indicator's "inp" member to the port the core's constructor registered.
            Me.inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore
    End Function

    ''' <summary>
    ''' Runs on each time advance the core raises. A fresh default Duration is built on every call
    ''' and passed with the target time Tm to SMQueueStep, so no duration carries over between
    ''' steps.
    ''' </summary>
    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo

        Dim D As New Duration
        SMQueueStep(Tm, D)

    End Sub

    ''' <summary>
    ''' Runs when the core signals that simulation has started, calling SMGInitialize with False
    ''' before any advance is handled.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart

        SMGInitialize(False)

    End Sub

    ''' <summary>
    ''' Runs on the core's end signal; SMGTerminate is the counterpart of the SMGInitialize call
    ''' made at start.
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd

        SMGTerminate()

    End Sub
End Class

''' <summary>
''' Core for Out_S_SCI_T46, identical in shape to the T12 core apart from its identifiers and owner
''' type.
''' </summary>
Public Class Out_S_SCI_T46_PulseIndicator_In_SubS_P_SR_Non_4W_IF_2 : Inherits OSimDeviceCore
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        MyBase.UnBind()

    End Sub

    ''' <summary>
    ''' Passing a PulseIndicator that is not an Out_S_SCI_T46 fails at the second cast.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(DirectCast(D, OISimDevice), N)
        MyBase.SetStudioId("51736ca3-bfce-48d5-b379-483af1842751")
        Dim TempPort As Object = New InputPort_inp("inp", Me, DirectCast(D, Out_S_SCI_T46))
        TempPort.SetStudioId("c08f11c5-995b-44ce-9b56-f3ffe9d3ed04")
    End Sub
    Public Class InputPort_inp : Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Out_S_SCI_T46)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

<ToolboxItem(True)> _
Public Class Out_S_SCI_T46 : Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice
    ''' <summary>
    ''' Assigning this WithEvents field in GetSimCore hooks up the three Handles subs of this class.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Out_S_SCI_T46:PulseIndicator"
    Private LastScanTime As TimeSpan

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
    ''' Lazily builds the T46 core; repeated calls reuse the first instance.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Out_S_SCI_T46_PulseIndicator_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Out_S_SCI_T46", Me)
            Dim DerivedType = Me.GetType()
            Dim BaseType = DerivedType.BaseType
            While (BaseType IsNot Nothing)
                Dim FoundProperty = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If FoundProperty IsNot Nothing Then
                    FoundProperty.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            End While
            ' Fetches the port by the name "inp" registered in the core's constructor.
            Me.inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore
    End Function

    ''' <summary>
    ''' Queues one step up to Tm with a newly built default Duration on each advance event.
    ''' </summary>
    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo

        Dim D As New Duration
        SMQueueStep(Tm, D)

    End Sub

    ''' <summary>
    ''' Initializes with False when the simulation starts.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart

        SMGInitialize(False)

    End Sub

    ''' <summary>
    ''' Calls SMGTerminate when the core reports the end of the simulation.
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd

        SMGTerminate()

    End Sub
End Class

''' <summary>
''' Core for Out_S_SCI_T6, the same pattern again, with a PulsedIn port owned by that control.
''' </summary>
Public Class Out_S_SCI_T6_PulseIndicator_In_SubS_P_SR_Non_4W_IF_2 : Inherits OSimDeviceCore
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        MyBase.UnBind()

    End Sub

    ''' <summary>
    ''' The constructor requires D to be an Out_S_SCI_T6, or the port creation cast throws.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(DirectCast(D, OISimDevice), N)
        MyBase.SetStudioId("56298c87-02a3-4ef9-a090-25f5bb682296")
        Dim TempPort As Object = New InputPort_inp("inp", Me, DirectCast(D, Out_S_SCI_T6))
        TempPort.SetStudioId("0614f832-f709-4caf-9d96-08103ed4b7bb")
    End Sub
    Public Class InputPort_inp : Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Out_S_SCI_T6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

<ToolboxItem(True)> _
Public Class Out_S_SCI_T6 : Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice
    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Out_S_SCI_T6:PulseIndicator"
    Private LastScanTime As TimeSpan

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
    ''' Lazily builds and caches the T6 core and propagates it to base-class SimCore properties.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Out_S_SCI_T6_PulseIndicator_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Out_S_SCI_T6", Me)
            Dim DerivedType = Me.GetType()
            Dim BaseType = DerivedType.BaseType
            While (BaseType IsNot Nothing)
                Dim FoundProperty = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If FoundProperty IsNot Nothing Then
                    FoundProperty.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            End While
            Me.inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore
    End Function

    ''' <summary>
    ''' Queues a step to Tm with a new default Duration on each advance.
    ''' </summary>
    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo

        Dim D As New Duration
        SMQueueStep(Tm, D)

    End Sub

    ''' <summary>
    ''' Calls SMGInitialize(False) when the simulation starts.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart

        SMGInitialize(False)

    End Sub

    ''' <summary>
    ''' Calls SMGTerminate when the simulation ends.
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd

        SMGTerminate()

    End Sub
End Class

''' <summary>
''' Text-box core for Out_SCI_d50, with one String port, like the D60 core.
''' </summary>
Public Class Out_SCI_d50_OutputTextBox_In_SubS_P_SR_Non_4W_IF_2 : Inherits OSimDeviceCore
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        MyBase.UnBind()

    End Sub

    ''' <summary>
    ''' D must really be an Out_SCI_d50 for both casts to succeed.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        MyBase.New(DirectCast(D, OISimDevice), N)
        MyBase.SetStudioId("74ed4201-c0f3-491d-a801-d4d1509e7efe")
        Dim TempPort As Object = New InputPort_inp("inp", Me, DirectCast(D, Out_SCI_d50))
        TempPort.SetStudioId("360d0fc9-e42a-4b3f-8709-2fea96fba5a5")
    End Sub
    Public Class InputPort_inp : Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Out_SCI_d50)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

<ToolboxItem(True)> _
Public Class Out_SCI_d50 : Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Implements OISimDevice
    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Out_SCI_d50:OutputTextBox"
    Private LastScanTime As TimeSpan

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
    ''' Lazily creates the d50 core; no event handlers follow, because text boxes here react to no
    ''' simulation events.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Out_SCI_d50_OutputTextBox_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Out_SCI_d50", Me)
            Dim DerivedType = Me.GetType()
            Dim BaseType = DerivedType.BaseType
            While (BaseType IsNot Nothing)
                Dim FoundProperty = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If FoundProperty IsNot Nothing Then
                    FoundProperty.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            End While
            ' Links "inp" to the String port registered under the same name.
            Me.inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore
    End Function


End Class

''' <summary>
''' Text-box core for Out_SCI_d60, the same structure with its own identifiers.
''' </summary>
Public Class Out_SCI_d60_OutputTextBox_In_SubS_P_SR_Non_4W_IF_2 : Inherits OSimDeviceCore
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        MyBase.UnBind()

    End Sub

    ''' <summary>
    ''' Both casts require D to be an Out_SCI_d60.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        MyBase.New(DirectCast(D, OISimDevice), N)
        MyBase.SetStudioId("3315833c-baf4-4c97-a23c-01c7e03bdf04")
        Dim TempPort As Object = New InputPort_inp("inp", Me, DirectCast(D, Out_SCI_d60))
        TempPort.SetStudioId("16e42237-8e09-41ca-9957-59e864bcab48")
    End Sub
    Public Class InputPort_inp : Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Out_SCI_d60)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

<ToolboxItem(True)> _
Public Class Out_SCI_d60 : Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Implements OISimDevice
    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Out_SCI_d60:OutputTextBox"
    Private LastScanTime As TimeSpan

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
    ''' Creates the d60 core once and reuses it on later calls.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Out_SCI_d60_OutputTextBox_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Out_SCI_d60", Me)
            Dim DerivedType = Me.GetType()
            Dim BaseType = DerivedType.BaseType
            While (BaseType IsNot Nothing)
                Dim FoundProperty = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If FoundProperty IsNot Nothing Then
                    FoundProperty.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            End While
            ' Retrieves the "inp" port from the core by name.
            Me.inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore
    End Function


End Class

''' <summary>
''' Pulse core for Out_SCI_T12. It is a separate type from the Out_S_SCI_T12 core, with its own
''' identifiers and owner.
''' </summary>
Public Class Out_SCI_T12_PulseIndicator_In_SubS_P_SR_Non_4W_IF_2 : Inherits OSimDeviceCore
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        MyBase.UnBind()

    End Sub

    ''' <summary>
    ''' The owner cast requires D to be an Out_SCI_T12.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(DirectCast(D, OISimDevice), N)
        MyBase.SetStudioId("ff4f214e-c4ce-4e03-b679-989ce86ca4a0")
        Dim TempPort As Object = New InputPort_inp("inp", Me, DirectCast(D, Out_SCI_T12))
        TempPort.SetStudioId("5f099f79-bb74-479b-9b6b-eccee886df9e")
    End Sub
    Public Class InputPort_inp : Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Out_SCI_T12)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

<ToolboxItem(True)> _
Public Class Out_SCI_T12 : Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice
    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Out_SCI_T12:PulseIndicator"
    Private LastScanTime As TimeSpan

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
    ''' Lazily builds the core; its WithEvents assignment activates the three handlers below.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Out_SCI_T12_PulseIndicator_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Out_SCI_T12", Me)
            Dim DerivedType = Me.GetType()
            Dim BaseType = DerivedType.BaseType
            While (BaseType IsNot Nothing)
                Dim FoundProperty = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If FoundProperty IsNot Nothing Then
                    FoundProperty.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            End While
            Me.inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore
    End Function

    ''' <summary>
    ''' Queues a step to Tm with a fresh default Duration on every advance event.
    ''' </summary>
    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo

        Dim D As New Duration
        SMQueueStep(Tm, D)

    End Sub

    ''' <summary>
    ''' Calls SMGInitialize(False) on simulation start.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart

        SMGInitialize(False)

    End Sub

    ''' <summary>
    ''' Calls SMGTerminate on simulation end, closing what start initialized.
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd

        SMGTerminate()

    End Sub
End Class
