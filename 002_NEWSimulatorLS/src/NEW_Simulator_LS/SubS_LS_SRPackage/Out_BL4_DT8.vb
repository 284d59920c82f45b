' Connects a group of display controls (text boxes, pulse indicators and an LED bulb) to the
' SySimFwk simulation, giving each control one input port. Each control class is paired with a
' core class derived from OSimDeviceCore. The control builds its core lazily in GetSimCore, hands
' that core to any SimCore property on its base classes, and then gets its input port back from
' the core by name. The core's constructor creates that one port, typed by what the control shows:
' String for text boxes, PulsedIn for pulse indicators and Boolean for the LED. The pulse
' indicators also handle the core's start, advance and end events, which run SMGInitialize,
' SMQueueStep and SMGTerminate, so GetSimCore must be called before any port value or simulation
' event can reach a control.
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
''' <summary>
''' Text box display whose core is Out_BL4_DT8_OutputTextBox_In_SubS_LS_SR, named
''' "SubS_LS_SR.Out_BL4_DT8". ToolboxItem(True) lets the designer offer it in the toolbox.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> Public Class Out_BL4_DT8
    Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Implements SySimFwk.OISimDevice

    ''' <summary>
    ''' Holds the core, which stays Nothing until the first GetSimCore call. Because the field is
    ''' WithEvents, any Handles SimCore method is attached only when GetSimCore assigns it.
    ''' </summary>
    Protected WithEvents SimCore As SySimFwk.OSimDeviceCore

    ''' <summary>
    ''' Default tooltip text in the form class name, colon, base control. The SySim category
    ''' attributes on the property below place it in the designer's property grid.
    ''' </summary>
    Private _SySimTooltip As String = "Out_BL4_DT8:OutputTextBox"
    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")> Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Creates the core on the first call and returns the same instance on every later call, so the
    ''' base-class links and the port lookup below run once per control.
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFwk.OSimDeviceCore Implements SySimFwk.OISimDevice.GetSimCore

        If SimCore Is Nothing Then
            ' The core name is the subsystem prefix plus this control's name. Passing Me lets the
            ' core's constructor attach its port to this control.
            SimCore = New Out_BL4_DT8_OutputTextBox_In_SubS_LS_SR("SubS_LS_SR.Out_BL4_DT8", Me)
            ' Starting from the immediate base type means the SimCore member declared in this
            ' class is skipped; only inherited SimCore properties are set by the loop.
            Dim DevType As Type = Me.GetType
            Dim BaseType As Type = DevType.BaseType

            ' Walks up the inheritance chain until BaseType returns Nothing past Object. At each
            ' level, an instance property named SimCore (public or not, matched without regard to
            ' case) is given this same core, so base-class code works with the core this class
            ' created.
            Do Until BaseType Is Nothing
                Dim SimCoreProperty As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then
                    ' The Nothing index argument fits a non-indexed property. SetValue throws if
                    ' the found property's type cannot hold this core.
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            Loop
            ' Looks the port up by the name the core's constructor gave it, so "inp" here must
            ' stay equal to the name used there.
            Me.inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore

    End Function

End Class

''' <summary>
''' Simulation core for the Out_BL4_T7 pulse indicator. It owns one PulsedIn input port and is
''' created from Out_BL4_T7.GetSimCore.
''' </summary>
Public Class Out_BL4_T7_PulseIndicator_In_SubS_LS_SR
    Inherits SySimFwk.OSimDeviceCore

    ''' <summary>
    ''' Makes no links of its own: it only calls the base UnBind and writes nothing to ErrList.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As SySimFwk.OErrorList)

        Dim InPorts As SySimFwk.OSimDeviceCore = Nothing
        MyBase.UnBind()

    End Sub

    ''' <summary>
    ''' N is the core name and D the display control. The base constructor takes them in the
    ''' opposite order, device first.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)

        MyBase.New(D, N)
        ' Gives this core a fixed identifier string; each port below gets its own identifier the
        ' same way.
        SetStudioId("16220a1c-065a-465a-ba53-13d0fe80c499")

        ' D must really be an Out_BL4_T7, because CType throws InvalidCastException for any other
        ' PulseIndicator. The port is kept only in a local Object, so SetStudioId on the next line
        ' is bound at run time, and the control reaches the port later through the core by the
        ' name "inp".
        Dim loc_InputPort_inp As Object = New InputPort_inp("inp", Me, CType(D, Out_BL4_T7))
        loc_InputPort_inp.SetStudioId("772e68f4-2826-41d2-9a8e-1e1e2cc08aeb")

    End Sub

    ''' <summary>
    ''' This subclass types the owner parameter as Out_BL4_T7 and the carried value as PulsedIn; it
    ''' adds no behaviour to OInputPort.
    ''' </summary>
    Public Class InputPort_inp
        Inherits SySimFwk.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(ByVal N As String, ByVal Core As SySimFwk.OSimDeviceCore, ByVal PortOwner As Out_BL4_T7)

            MyBase.New(N, Core, PortOwner)

        End Sub

    End Class

End Class

''' <summary>
''' Pulse indicator device with the same lazy core setup as the text boxes. It also handles the
''' core's simulation events, passing simulation time on to the indicator's own SM routines.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> Public Class Out_BL4_T7
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements SySimFwk.OISimDevice

    ''' <summary>
    ''' WithEvents is what lets the three Handles SimCore methods below receive events, and only
    ''' after GetSimCore has assigned the core.
    ''' </summary>
    Protected WithEvents SimCore As SySimFwk.OSimDeviceCore

    Private _SySimTooltip As String = "Out_BL4_T7:PulseIndicator"
    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")> Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As SySimFwk.OSimDeviceCore Implements SySimFwk.OISimDevice.GetSimCore

        If SimCore Is Nothing Then
            ' Core named "SubS_LS_SR.Out_BL4_T7"; this instance is also the one whose events the
            ' handlers below receive.
            SimCore = New Out_BL4_T7_PulseIndicator_In_SubS_LS_SR("SubS_LS_SR.Out_BL4_T7", Me)
            Dim DevType As Type = Me.GetType
            Dim BaseType As Type = DevType.BaseType

            Do Until BaseType Is Nothing
                Dim SimCoreProperty As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            Loop
            ' "inp" matches the port name given in Out_BL4_T7_PulseIndicator_In_SubS_LS_SR's
            ' constructor.
            Me.inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore

    End Function

    ''' <summary>
    ''' Raised by the core when simulation time moves to Tm. Tm is converted to SMSupport.Time and
    ''' queued through SMQueueStep with Wtm left as Nothing, so no duration is supplied from here.
    ''' </summary>
    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo

        Dim Wtm As SMSupport.Duration = Nothing
        Dim ATime As SMSupport.Time = Tm
        SMQueueStep(ATime, Wtm)

    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart

        ' Runs at the start of each simulation run, before the first OnAdvanceTo can be handled
        ' for that run.
        SMGInitialize(False)

    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd

        ' Pairs with OnSimulationStart, so each run that started with SMGInitialize ends with
        ' SMGTerminate.
        SMGTerminate()

    End Sub

End Class

''' <summary>
''' Core for the Out_BL4_T8 pulse indicator, built like the Out_BL4_T7 core: one PulsedIn port named
''' "inp".
''' </summary>
Public Class Out_BL4_T8_PulseIndicator_In_SubS_LS_SR
    Inherits SySimFwk.OSimDeviceCore

    ''' <summary>
    ''' Like the other cores, Bind only calls the base UnBind.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As SySimFwk.OErrorList)

        Dim InPorts As SySimFwk.OSimDeviceCore = Nothing
        MyBase.UnBind()

    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)

        MyBase.New(D, N)
        SetStudioId("89be588e-0d7c-45af-af3c-36c0f4941a9a")

        ' Throws InvalidCastException unless D is an Out_BL4_T8.
        Dim loc_InputPort_inp As Object = New InputPort_inp("inp", Me, CType(D, Out_BL4_T8))
        loc_InputPort_inp.SetStudioId("88ad38e8-67a3-400c-b30a-1d2775a5f1c7")

    End Sub

    Public Class InputPort_inp
        Inherits SySimFwk.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(ByVal N As String, ByVal Core As SySimFwk.OSimDeviceCore, ByVal PortOwner As Out_BL4_T8)

            MyBase.New(N, Core, PortOwner)

        End Sub

    End Class

End Class

''' <summary>
''' Second pulse indicator, identical in setup and event handling to Out_BL4_T7 apart from its
''' names.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> Public Class Out_BL4_T8
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements SySimFwk.OISimDevice

    Protected WithEvents SimCore As SySimFwk.OSimDeviceCore

    Private _SySimTooltip As String = "Out_BL4_T8:PulseIndicator"
    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")> Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As SySimFwk.OSimDeviceCore Implements SySimFwk.OISimDevice.GetSimCore

        If SimCore Is Nothing Then
            ' Core named "SubS_LS_SR.Out_BL4_T8".
            SimCore = New Out_BL4_T8_PulseIndicator_In_SubS_LS_SR("SubS_LS_SR.Out_BL4_T8", Me)
            Dim DevType As Type = Me.GetType
            Dim BaseType As Type = DevType.BaseType

            Do Until BaseType Is Nothing
                Dim SimCoreProperty As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            Loop
            Me.inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore

    End Function

    ''' <summary>
    ''' Same time forwarding as Out_BL4_T7.OnAdvanceTo: the converted time, with no duration.
    ''' </summary>
    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo

        Dim Wtm As SMSupport.Duration = Nothing
        Dim ATime As SMSupport.Time = Tm
        SMQueueStep(ATime, Wtm)

    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart

        SMGInitialize(False)

    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd

        SMGTerminate()

    End Sub

End Class

''' <summary>
''' Core for the Out_EST_D18 text box. Its single port carries String values, which is the value
''' type of every text box port built in this file.
''' </summary>
Public Class Out_EST_D18_OutputTextBox_In_SubS_LS_SR
    Inherits SySimFwk.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFwk.OErrorList)

        Dim InPorts As SySimFwk.OSimDeviceCore = Nothing
        MyBase.UnBind()

    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)

        MyBase.New(D, N)
        SetStudioId("cac3b4ab-2e3b-43d3-867e-5dd074fe9ed5")

        ' D must be an Out_EST_D18, otherwise CType throws.
        Dim loc_InputPort_inp As Object = New InputPort_inp("inp", Me, CType(D, Out_EST_D18))
        loc_InputPort_inp.SetStudioId("66830d9b-0249-4c63-b125-ef1eed093655")

    End Sub

    ''' <summary>
    ''' String-typed port owned by an Out_EST_D18.
    ''' </summary>
    Public Class InputPort_inp
        Inherits SySimFwk.OInputPort(Of String)

        Public Sub New(ByVal N As String, ByVal Core As SySimFwk.OSimDeviceCore, ByVal PortOwner As Out_EST_D18)

            MyBase.New(N, Core, PortOwner)

        End Sub

    End Class

End Class

''' <summary>
''' Text box display with no simulation event handlers. It only receives String values through its
''' "inp" port once GetSimCore has run.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> Public Class Out_EST_D18
    Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Implements SySimFwk.OISimDevice

    Protected WithEvents SimCore As SySimFwk.OSimDeviceCore

    Private _SySimTooltip As String = "Out_EST_D18:OutputTextBox"
    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")> Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As SySimFwk.OSimDeviceCore Implements SySimFwk.OISimDevice.GetSimCore

        If SimCore Is Nothing Then
            ' Core named "SubS_LS_SR.Out_EST_D18".
            SimCore = New Out_EST_D18_OutputTextBox_In_SubS_LS_SR("SubS_LS_SR.Out_EST_D18", Me)
            Dim DevType As Type = Me.GetType
            Dim BaseType As Type = DevType.BaseType

            Do Until BaseType Is Nothing
                Dim SimCoreProperty As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            Loop
            ' Name must match the one given in Out_EST_D18_OutputTextBox_In_SubS_LS_SR's
            ' constructor.
            Me.inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore

    End Function

End Class

''' <summary>
''' Core for the Out_S_SCI_D50 text box, with one String port named "inp".
''' </summary>
Public Class Out_S_SCI_D50_OutputTextBox_In_SubS_LS_SR
    Inherits SySimFwk.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFwk.OErrorList)

        Dim InPorts As SySimFwk.OSimDeviceCore = Nothing
        MyBase.UnBind()

    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)

        MyBase.New(D, N)
        SetStudioId("dd7332be-bbb8-4fa4-b012-9b5c09bc2cb9")

        ' D must be an Out_S_SCI_D50, otherwise CType throws.
        Dim loc_InputPort_inp As Object = New InputPort_inp("inp", Me, CType(D, Out_S_SCI_D50))
        loc_InputPort_inp.SetStudioId("6a7c2484-a394-49cb-9c67-1e4875c5874d")

    End Sub

    Public Class InputPort_inp
        Inherits SySimFwk.OInputPort(Of String)

        Public Sub New(ByVal N As String, ByVal Core As SySimFwk.OSimDeviceCore, ByVal PortOwner As Out_S_SCI_D50)

            MyBase.New(N, Core, PortOwner)

        End Sub

    End Class

End Class

''' <summary>
''' Text box display, set up the same way as Out_EST_D18.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> Public Class Out_S_SCI_D50
    Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Implements SySimFwk.OISimDevice

    Protected WithEvents SimCore As SySimFwk.OSimDeviceCore

    Private _SySimTooltip As String = "Out_S_SCI_D50:OutputTextBox"
    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")> Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As SySimFwk.OSimDeviceCore Implements SySimFwk.OISimDevice.GetSimCore

        If SimCore Is Nothing Then
            ' Core named "SubS_LS_SR.Out_S_SCI_D50".
            SimCore = New Out_S_SCI_D50_OutputTextBox_In_SubS_LS_SR("SubS_LS_SR.Out_S_SCI_D50", Me)
            Dim DevType As Type = Me.GetType
            Dim BaseType As Type = DevType.BaseType

            Do Until BaseType Is Nothing
                Dim SimCoreProperty As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            Loop
            Me.inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore

    End Function

End Class

''' <summary>
''' Core for the Out_S_SCI_DT1_1 text box, with one String port named "inp".
''' </summary>
Public Class Out_S_SCI_DT1_1_OutputTextBox_In_SubS_LS_SR
    Inherits SySimFwk.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFwk.OErrorList)

        Dim InPorts As SySimFwk.OSimDeviceCore = Nothing
        MyBase.UnBind()

    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)

        MyBase.New(D, N)
        SetStudioId("536c6535-6d22-4291-9cdc-4cff64d75e4e")

        ' D must be an Out_S_SCI_DT1_1, otherwise CType throws.
        Dim loc_InputPort_inp As Object = New InputPort_inp("inp", Me, CType(D, Out_S_SCI_DT1_1))
        loc_InputPort_inp.SetStudioId("679266ab-1ed6-4177-946e-ef46ce0ba893")

    End Sub

    Public Class InputPort_inp
        Inherits SySimFwk.OInputPort(Of String)

        Public Sub New(ByVal N As String, ByVal Core As SySimFwk.OSimDeviceCore, ByVal PortOwner As Out_S_SCI_DT1_1)

            MyBase.New(N, Core, PortOwner)

        End Sub

    End Class

End Class

''' <summary>
''' Text box display, set up the same way as Out_EST_D18.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> Public Class Out_S_SCI_DT1_1
    Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Implements SySimFwk.OISimDevice

    Protected WithEvents SimCore As SySimFwk.OSimDeviceCore

    Private _SySimTooltip As String = "Out_S_SCI_DT1_1:OutputTextBox"
    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")> Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As SySimFwk.OSimDeviceCore Implements SySimFwk.OISimDevice.GetSimCore

        If SimCore Is Nothing Then
            ' Core named "SubS_LS_SR.Out_S_SCI_DT1_1".
            SimCore = New Out_S_SCI_DT1_1_OutputTextBox_In_SubS_LS_SR("SubS_LS_SR.Out_S_SCI_DT1_1", Me)
            Dim DevType As Type = Me.GetType
            Dim BaseType As Type = DevType.BaseType

            Do Until BaseType Is Nothing
                Dim SimCoreProperty As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            Loop
            Me.inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore

    End Function

End Class

''' <summary>
''' Core for the LED bulb. Its one port carries Boolean values and is named "Inp" with a capital I,
''' unlike the ports of the other cores.
''' </summary>
Public Class Out_S_SCI_DT1_2_LedBulb_In_SubS_LS_SR
    Inherits SySimFwk.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFwk.OErrorList)

        Dim InPorts As SySimFwk.OSimDeviceCore = Nothing
        MyBase.UnBind()

    End Sub

    ''' <summary>
    ''' D is typed as PredefinedControls.LedBulb and must be an Out_S_SCI_DT1_2 for the cast below
    ''' to succeed.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As PredefinedControls.LedBulb)

        MyBase.New(D, N)
        SetStudioId("f53f7a1c-cfb4-4954-970e-7b086fbf62dd")

        ' The port name set here must match the one Out_S_SCI_DT1_2.GetSimCore passes to
        ' GetInPorts.
        Dim loc_InputPort_Inp As Object = New InputPort_Inp("Inp", Me, CType(D, Out_S_SCI_DT1_2))
        loc_InputPort_Inp.SetStudioId("280858bf-4653-4540-9ec8-229be2e3e8da")

    End Sub

    Public Class InputPort_Inp
        Inherits SySimFwk.OInputPort(Of Boolean)

        Public Sub New(ByVal N As String, ByVal Core As SySimFwk.OSimDeviceCore, ByVal PortOwner As Out_S_SCI_DT1_2)

            MyBase.New(N, Core, PortOwner)

        End Sub

    End Class

End Class

''' <summary>
''' LED device. It declares no SimCore field and no event handlers of its own, so SimCore and Inp in
''' GetSimCore refer to members of the LedBulb base.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> Public Class Out_S_SCI_DT1_2
    Inherits PredefinedControls.LedBulb
    Implements SySimFwk.OISimDevice

    Private _SySimTooltip As String = "Out_S_SCI_DT1_2:LedBulb"
    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")> Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As SySimFwk.OSimDeviceCore Implements SySimFwk.OISimDevice.GetSimCore

        If SimCore Is Nothing Then
            ' Core named "SubS_LS_SR.Out_S_SCI_DT1_2", stored in the inherited SimCore.
            SimCore = New Out_S_SCI_DT1_2_LedBulb_In_SubS_LS_SR("SubS_LS_SR.Out_S_SCI_DT1_2", Me)
            Dim DevType As Type = Me.GetType
            Dim BaseType As Type = DevType.BaseType

            ' SimCore comes from a base class here, so this loop can also find that member and
            ' assign the same core to it.
            Do Until BaseType Is Nothing
                Dim SimCoreProperty As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            Loop
            ' Uses "Inp" to match the capitalised name registered by the LED core.
            Me.Inp = SimCore.GetInPorts("Inp")
        End If
        Return SimCore

    End Function

End Class

''' <summary>
''' Core for the Out_S_SCI_DT2 text box, with one String port named "inp".
''' </summary>
Public Class Out_S_SCI_DT2_OutputTextBox_In_SubS_LS_SR
    Inherits SySimFwk.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFwk.OErrorList)

        Dim InPorts As SySimFwk.OSimDeviceCore = Nothing
        MyBase.UnBind()

    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)

        MyBase.New(D, N)
        SetStudioId("eb28e397-1767-429c-8cdd-4b738df4cd0a")

        ' D must be an Out_S_SCI_DT2, otherwise CType throws.
        Dim loc_InputPort_inp As Object = New InputPort_inp("inp", Me, CType(D, Out_S_SCI_DT2))
        loc_InputPort_inp.SetStudioId("656a7bcb-7ceb-407b-9384-2744eab25543")

    End Sub

    Public Class InputPort_inp
        Inherits SySimFwk.OInputPort(Of String)

        Public Sub New(ByVal N As String, ByVal Core As SySimFwk.OSimDeviceCore, ByVal PortOwner As Out_S_SCI_DT2)

            MyBase.New(N, Core, PortOwner)

        End Sub

    End Class

End Class

''' <summary>
''' Text box display, set up the same way as Out_EST_D18.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> Public Class Out_S_SCI_DT2
    Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Implements SySimFwk.OISimDevice

    Protected WithEvents SimCore As SySimFwk.OSimDeviceCore

    Private _SySimTooltip As String = "Out_S_SCI_DT2:OutputTextBox"
    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")> Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As SySimFwk.OSimDeviceCore Implements SySimFwk.OISimDevice.GetSimCore

        If SimCore Is Nothing Then
            ' Core named "SubS_LS_SR.Out_S_SCI_DT2".
            SimCore = New Out_S_SCI_DT2_OutputTextBox_In_SubS_LS_SR("SubS_LS_SR.Out_S_SCI_DT2", Me)
            Dim DevType As Type = Me.GetType
            Dim BaseType As Type = DevType.BaseType

            Do Until BaseType Is Nothing
                Dim SimCoreProperty As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            Loop
            Me.inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore

    End Function

End Class

''' <summary>
''' Core for a text box of type Out_S_SCI_DT7, with one String port named "inp".
''' </summary>
Public Class Out_S_SCI_DT7_OutputTextBox_In_SubS_LS_SR
    Inherits SySimFwk.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFwk.OErrorList)

        Dim InPorts As SySimFwk.OSimDeviceCore = Nothing
        MyBase.UnBind()

    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)

        MyBase.New(D, N)
        SetStudioId("46b88633-2352-4df1-9dfa-1e1580d29fa2")

        ' D must be an Out_S_SCI_DT7, otherwise CType throws InvalidCastException.
        Dim loc_InputPort_inp As Object = New InputPort_inp("inp", Me, CType(D, Out_S_SCI_DT7))
        loc_InputPort_inp.SetStudioId("1edbdeb7-f651-46f9-b88b-71860993912e")

    End Sub

    ''' <summary>
    ''' String-typed port whose owner parameter is typed as Out_S_SCI_DT7.
    ''' </summary>
    Public Class InputPort_inp
        Inherits SySimFwk.OInputPort(Of String)

        Public Sub New(ByVal N As String, ByVal Core As SySimFwk.OSimDeviceCore, ByVal PortOwner As Out_S_SCI_DT7)

            MyBase.New(N, Core, PortOwner)

        End Sub

    End Class

End Class
End Namespace
