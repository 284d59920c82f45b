' Wraps simulation model devices so a SySimFWK simulation master can drive them. Each device class
' implements OISimDevice and lazily builds a companion OSimDeviceCore subclass that owns its
' named, typed ports. GetSimCore creates that core, pushes it into every SimCore property along
' the base-type chain, then fetches the ports back by name. Each core's Bind clears old
' connections and wires its output ports to input ports of other cores found by name.
' State-machine devices forward the core's start, advance and end events to SMGInitialize,
' SMQueueStep and SMGTerminate, and those handlers attach only once GetSimCore has assigned
' SimCore.
Imports System.ComponentModel

Namespace Simulator_TDS.SubS_TDSPackage

''' <summary>
''' Device for a track-circuit receive model, registered as SubS_TDS.S3; its core exposes four d66
''' outputs, one t66 output and the P51in input.
''' </summary>
<ToolboxItem(True)> _
Public Class S3
    Inherits Simulation_Package.S_SCI_TDS_Receive_Track_Circuit
    Implements SySimFWK.OISimDevice


    ''' <summary>
    ''' Defaults to the device name and its model type joined by a colon; the Category and
    ''' Description attributes place it under SySim in a property grid.
    ''' </summary>
    <Category("SySim"), Description("Control Tooltip")> _
    Public Property SySimTooltip As String = "S3:S_SCI_TDS_Receive_Track_Circuit" Implements SySimFWK.OISimDevice.SySimTooltip


#Region "SimCore"
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below attach to whichever core is assigned; while
    ''' it is Nothing, no simulation event reaches this device.
    ''' </summary>
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    ''' <summary>
    ''' Returns the single core for this device, creating and wiring it on the first call only.
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The core receives this device and its full dotted name; other cores' Bind methods
            ' find cores by such names, e.g. SubS_TDS.S4.
            SimCore = New S3_S_SCI_TDS_Receive_Track_Circuit_In_SubS_TDS("SubS_TDS.S3", Me)
            Dim MySelfType As Type = Me.GetType
            Dim BaseType As Type = MySelfType.BaseType
            ' Walks from the direct base type up to Object. Wherever a type exposes a property
            ' named SimCore in any letter case, public or not, it is set to this same core, so
            ' inherited code and this class share one instance. The same inherited property can be
            ' found from several levels, so it may be written more than once with the same value.
            Do Until BaseType Is Nothing
                Dim PropInfo As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance)
                If PropInfo IsNot Nothing Then PropInfo.SetValue(Me, SimCore, Nothing)
                BaseType = BaseType.BaseType
            Loop

            ' Port fields are filled only after the core exists, using the exact names its
            ' constructor gave the ports.
            d66out_Ability_To_Be_Forced_To_Clear = SimCore.GetOutPorts("d66out_Ability_To_Be_Forced_To_Clear")
            d66out_Disturbance_Status = SimCore.GetOutPorts("d66out_Disturbance_Status")
            d66out_POM_Status = SimCore.GetOutPorts("d66out_POM_Status")
            d66out_TVPS_Occupancy_Status = SimCore.GetOutPorts("d66out_TVPS_Occupancy_Status")
            P51in = SimCore.GetInPorts("P51in")
            ' Registers one fixed identifier with P51in as an allowed input signal; the string is
            ' used as given.
            P51in.AddAllowedInputSignal("b4e1a796-0ae4-4fd2-a860-0549bc61db69")
            t66out_TVPS_Occupancy_Status = SimCore.GetOutPorts("t66out_TVPS_Occupancy_Status")
        End If
        ' Later calls skip the block above and return the cached core unchanged.
        Return SimCore
    End Function
#End Region

#Region "Advance To"
    ''' <summary>
    ''' Runs each time the core raises OnAdvanceTo; a fresh Duration is built on every call and
    ''' passed with the target time to SMQueueStep.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim LastStep As SMSupport.Duration = New SMSupport.Duration
        SMQueueStep(Tm, LastStep)
    End Sub
#End Region

#Region "Simulation Start End"
    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Raised by the core at simulation start; SMGInitialize is called with False before any
    ''' advance is handled.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    ''' <summary>
    ''' Raised at simulation end so SMGTerminate can close the model down.
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
#End Region

End Class

''' <summary>
''' Core for S4: creates two String outputs, one PulsedOut output and the P52in input, and in Bind
''' connects each output to the inp port of cores found by name.
''' </summary>
Public Class S4_S_SCI_TDS_Receive_TDP_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore

#Region "Override RefBinding"
    ''' <summary>
    ''' UnBind runs first so a repeated Bind starts from no connections. Each loop visits every core
    ''' registered under a name, so no match leaves that output unconnected and two matches give two
    ''' connections. Binding problems are collected in ErrList rather than thrown here.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim T As SySimFWK.OSimDeviceCore = Nothing
        MyBase.UnBind()
        'OutPort Bindings
        For Each T In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d65")
            ' Arguments are target core, this core's port name, then the target's port name; the
            ' direction output goes to cores named SubS_TDS.d65, while the status output below
            ' goes to d64.
            Me.BindPort(T, "d64out_TDP_Direction", "inp", ErrList)
        Next
        For Each T In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d64")
            Me.BindPort(T, "d64out_TDP_Status", "inp", ErrList)
        Next
        ' The pulsed status output is bound to the inp port of SubS_TDS.t64 cores.
        For Each T In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.t64")
            Me.BindPort(T, "t64out_TDP_Status", "inp", ErrList)
        Next

    End Sub
#End Region

    ''' <summary>
    ''' The base constructor takes the device before the name, the reverse of this Sub's parameters.
    ''' Every port is built with Me as its core and D cast to S4, so D must really be an S4 or the
    ''' cast throws InvalidCastException.
    ''' </summary>
    Public Sub New(N As String, D As Simulation_Package.S_SCI_TDS_Receive_TDP)
        MyBase.New(D, N)
        ' Each SetStudioId call attaches a fixed identifier string; nothing here derives them, so
        ' they are kept exactly as written.
        Me.SetStudioId("9dd58e7d-4abf-4d7e-bf58-2c9543b0d1c5")
        ' O is typed Object, so SetStudioId is resolved late at run time. The port objects are not
        ' kept in variables here; the device reaches them later through GetOutPorts and GetInPorts
        ' using these same names.
        Dim O As Object = New OutputPort_d64out_TDP_Direction("d64out_TDP_Direction", Me, CType(D, S4))
        O.SetStudioId("185e7c65-dbb4-4959-b52d-0e8691e6df72")
        O = New OutputPort_d64out_TDP_Status("d64out_TDP_Status", Me, CType(D, S4))
        O.SetStudioId("1ffee145-308e-475b-bd69-788cd0782b75")
        O = New InputPort_P52in("P52in", Me, CType(D, S4))
        O.SetStudioId("900a21cb-5849-4b89-ac1b-879e95c3a95d")
        O = New OutputPort_t64out_TDP_Status("t64out_TDP_Status", Me, CType(D, S4))
        O.SetStudioId("c17718e9-e538-49c6-b175-727ae5f40f89")
    End Sub

#Region "Output Ports"
    ''' <summary>
    ''' Adds no behaviour of its own; it fixes the value type to String and requires an S4 owner.
    ''' </summary>
    Public Class OutputPort_d64out_TDP_Direction
        Inherits SySimFWK.OOutputPort(Of String)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S4)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
    Public Class OutputPort_d64out_TDP_Status
        Inherits SySimFWK.OOutputPort(Of String)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S4)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
#End Region

#Region "Input Ports"
    ''' <summary>
    ''' Input port carrying SCI_TDS_TDP values, owned by an S4.
    ''' </summary>
    Public Class InputPort_P52in
        Inherits SySimFWK.OInputPort(Of Simulation_Package.SCI_TDS_TDP)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S4)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
#End Region

#Region "Output Ports"
    ''' <summary>
    ''' Output port carrying PulsedOut values rather than strings.
    ''' </summary>
    Public Class OutputPort_t64out_TDP_Status
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S4)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
#End Region

End Class

''' <summary>
''' Device for a TDP receive model, registered as SubS_TDS.S4, with the same lazy core creation and
''' event forwarding as S3.
''' </summary>
<ToolboxItem(True)> _
Public Class S4
    Inherits Simulation_Package.S_SCI_TDS_Receive_TDP
    Implements SySimFWK.OISimDevice


    ''' <summary>
    ''' Defaults to the device name and its model type joined by a colon.
    ''' </summary>
    <Category("SySim"), Description("Control Tooltip")> _
    Public Property SySimTooltip As String = "S4:S_SCI_TDS_Receive_TDP" Implements SySimFWK.OISimDevice.SySimTooltip


#Region "SimCore"
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    ''' <summary>
    ''' Creates the S4 core once, shares it through every SimCore property up the type chain, then
    ''' caches four ports by name.
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New S4_S_SCI_TDS_Receive_TDP_In_SubS_TDS("SubS_TDS.S4", Me)
            Dim MySelfType As Type = Me.GetType
            Dim BaseType As Type = MySelfType.BaseType
            Do Until BaseType Is Nothing
                Dim PropInfo As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance)
                If PropInfo IsNot Nothing Then PropInfo.SetValue(Me, SimCore, Nothing)
                BaseType = BaseType.BaseType
            Loop

            d64out_TDP_Direction = SimCore.GetOutPorts("d64out_TDP_Direction")
            d64out_TDP_Status = SimCore.GetOutPorts("d64out_TDP_Status")
            P52in = SimCore.GetInPorts("P52in")
            ' P52in accepts one registered signal identifier, as P51in does for S3.
            P52in.AddAllowedInputSignal("b6d93f3b-74a3-4efd-aee0-f4e78300123d")
            t64out_TDP_Status = SimCore.GetOutPorts("t64out_TDP_Status")
        End If
        Return SimCore
    End Function
#End Region

#Region "Advance To"
    ''' <summary>
    ''' Each advance hands the target time and a new Duration to SMQueueStep.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim LastStep As SMSupport.Duration = New SMSupport.Duration
        SMQueueStep(Tm, LastStep)
    End Sub
#End Region

#Region "Simulation Start End"
    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' SMGInitialize(False) runs when the core signals simulation start.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    ''' <summary>
    ''' SMGTerminate runs when the core signals simulation end.
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
#End Region

End Class

''' <summary>
''' Core for a single pulse button: one PulsedOut port named outp, bound to the T33in_FC_U input of
''' cores named SubS_TDS.F8.
''' </summary>
Public Class T33_PulseButton_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore

#Region "Override RefBinding"
    ''' <summary>
    ''' Clears existing connections, then binds outp once per core found under SubS_TDS.F8; none
    ''' found leaves it unbound.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim T As SySimFWK.OSimDeviceCore = Nothing
        MyBase.UnBind()
        'OutPort Bindings
        For Each T In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F8")
            Me.BindPort(T, "outp", "T33in_FC_U", ErrList)
        Next

    End Sub
#End Region

    ''' <summary>
    ''' D is typed as the general PulseButton but cast to T33, so this core works only for T33
    ''' buttons.
    ''' </summary>
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("b644eb26-327d-4f4f-bea5-728569fbd642")
        Dim O As Object = New OutputPort_outp("outp", Me, CType(D, T33))
        O.SetStudioId("b62496f4-cf6c-4970-b3e3-5d51dab6e768")
    End Sub

#Region "Output Ports"
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As T33)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
#End Region

End Class

''' <summary>
''' Pulse button device with no event handlers; GetSimCore only creates the core, shares it up the
''' type chain and caches outp.
''' </summary>
<ToolboxItem(True)> _
Public Class T33
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice


    <Category("SySim"), Description("Control Tooltip")> _
    Public Property SySimTooltip As String = "T33:PulseButton" Implements SySimFWK.OISimDevice.SySimTooltip


#Region "SimCore"
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    ''' <summary>
    ''' Same lazy pattern as the S devices, with a single output port to fetch.
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New T33_PulseButton_In_SubS_TDS("SubS_TDS.T33", Me)
            Dim MySelfType As Type = Me.GetType
            Dim BaseType As Type = MySelfType.BaseType
            Do Until BaseType Is Nothing
                Dim PropInfo As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance)
                If PropInfo IsNot Nothing Then PropInfo.SetValue(Me, SimCore, Nothing)
                BaseType = BaseType.BaseType
            Loop

            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
#End Region

#Region "Simulation Start End"
    Private LastScanTime As TimeSpan
#End Region

End Class

''' <summary>
''' Core for T34; its outp goes to the T34in_DRFC input of SubS_TDS.F9 cores, while T35 targets the
''' same F9 cores through a separate input.
''' </summary>
Public Class T34_PulseButton_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore

#Region "Override RefBinding"
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim T As SySimFWK.OSimDeviceCore = Nothing
        MyBase.UnBind()
        'OutPort Bindings
        For Each T In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F9")
            ' One binding per matching F9 core, reported through ErrList if a port does not fit.
            Me.BindPort(T, "outp", "T34in_DRFC", ErrList)
        Next

    End Sub
#End Region

    ''' <summary>
    ''' The cast to T34 makes this core valid only for T34 buttons.
    ''' </summary>
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("679d9e42-608c-4f1e-b7af-c63a5441bdd6")
        Dim O As Object = New OutputPort_outp("outp", Me, CType(D, T34))
        O.SetStudioId("7042b1c4-57f2-4b1b-a04b-57727868c343")
    End Sub

#Region "Output Ports"
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As T34)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
#End Region

End Class

''' <summary>
''' Pulse button device whose core exposes only outp; it handles no simulation events.
''' </summary>
<ToolboxItem(True)> _
Public Class T34
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice


    <Category("SySim"), Description("Control Tooltip")> _
    Public Property SySimTooltip As String = "T34:PulseButton" Implements SySimFWK.OISimDevice.SySimTooltip


#Region "SimCore"
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New T34_PulseButton_In_SubS_TDS("SubS_TDS.T34", Me)
            Dim MySelfType As Type = Me.GetType
            Dim BaseType As Type = MySelfType.BaseType
            Do Until BaseType Is Nothing
                Dim PropInfo As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance)
                If PropInfo IsNot Nothing Then PropInfo.SetValue(Me, SimCore, Nothing)
                BaseType = BaseType.BaseType
            Loop

            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
#End Region

#Region "Simulation Start End"
    Private LastScanTime As TimeSpan
#End Region

End Class

''' <summary>
''' Core for T35, binding outp to the T35in_FC input of SubS_TDS.F9 cores, alongside T34's
''' T34in_DRFC.
''' </summary>
Public Class T35_PulseButton_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore

#Region "Override RefBinding"
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim T As SySimFWK.OSimDeviceCore = Nothing
        MyBase.UnBind()
        'OutPort Bindings
        For Each T In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F9")
            Me.BindPort(T, "outp", "T35in_FC", ErrList)
        Next

    End Sub
#End Region

    ''' <summary>
    ''' The cast to T35 makes this core valid only for T35 buttons.
    ''' </summary>
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("9b1cdf26-4bec-42e7-97cd-9f43f973c7ea")
        Dim O As Object = New OutputPort_outp("outp", Me, CType(D, T35))
        O.SetStudioId("5489a5b1-9719-4815-b037-64eb50af8177")
    End Sub

#Region "Output Ports"
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As T35)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
#End Region

End Class

''' <summary>
''' Pulse button device that only creates, shares and caches its core and outp port.
''' </summary>
<ToolboxItem(True)> _
Public Class T35
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice


    <Category("SySim"), Description("Control Tooltip")> _
    Public Property SySimTooltip As String = "T35:PulseButton" Implements SySimFWK.OISimDevice.SySimTooltip


#Region "SimCore"
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New T35_PulseButton_In_SubS_TDS("SubS_TDS.T35", Me)
            Dim MySelfType As Type = Me.GetType
            Dim BaseType As Type = MySelfType.BaseType
            Do Until BaseType Is Nothing
                Dim PropInfo As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance)
                If PropInfo IsNot Nothing Then PropInfo.SetValue(Me, SimCore, Nothing)
                BaseType = BaseType.BaseType
            Loop

            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
#End Region

#Region "Simulation Start End"
    Private LastScanTime As TimeSpan
#End Region

End Class

''' <summary>
''' Core with one PulsedIn input port and no outputs.
''' </summary>
Public Class T36_PulseIndicator_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore

#Region "Override RefBinding"
    ''' <summary>
    ''' Only clears existing bindings: in this code, outputs are bound by the Bind of the core that
    ''' owns them, so a core without outputs binds nothing itself.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim T As SySimFWK.OSimDeviceCore = Nothing
        MyBase.UnBind()
    End Sub
#End Region

    ''' <summary>
    ''' The cast to T36 makes this core valid only for T36 indicators.
    ''' </summary>
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        Me.SetStudioId("3bfeb7fb-ac60-43fa-a971-585939401f0f")
        Dim I As Object = New InputPort_inp("inp", Me, CType(D, T36))
        I.SetStudioId("4ffc82bf-18cb-46bc-bcf2-7eec24c6593f")
    End Sub

#Region "Input Ports"
    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As T36)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
#End Region

End Class

''' <summary>
''' Pulse indicator device that, unlike the buttons, forwards start, advance and end events to its
''' state machine as the S devices do.
''' </summary>
<ToolboxItem(True)> _
Public Class T36
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements SySimFWK.OISimDevice


    <Category("SySim"), Description("Control Tooltip")> _
    Public Property SySimTooltip As String = "T36:PulseIndicator" Implements SySimFWK.OISimDevice.SySimTooltip


#Region "SimCore"
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New T36_PulseIndicator_In_SubS_TDS("SubS_TDS.T36", Me)
            Dim MySelfType As Type = Me.GetType
            Dim BaseType As Type = MySelfType.BaseType
            Do Until BaseType Is Nothing
                Dim PropInfo As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance)
                If PropInfo IsNot Nothing Then PropInfo.SetValue(Me, SimCore, Nothing)
                BaseType = BaseType.BaseType
            Loop

            ' The single input port is fetched with GetInPorts rather than GetOutPorts.
            inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore
    End Function
#End Region

#Region "Advance To"
    ''' <summary>
    ''' Each advance passes the target time and a new Duration to SMQueueStep.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim LastStep As SMSupport.Duration = New SMSupport.Duration
        SMQueueStep(Tm, LastStep)
    End Sub
#End Region

#Region "Simulation Start End"
    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' SMGInitialize(False) runs at simulation start.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    ''' <summary>
    ''' SMGTerminate runs at simulation end.
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
#End Region

End Class

''' <summary>
''' Core for T37, whose one outp port fans out to three target names.
''' </summary>
Public Class T37_PulseButton_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore

#Region "Override RefBinding"
    ''' <summary>
    ''' After UnBind, outp is connected to every core found under SubS_TDS.F1, F6 and F7, so each
    ''' value on outp reaches all of them.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim T As SySimFWK.OSimDeviceCore = Nothing
        MyBase.UnBind()
        'OutPort Bindings
        For Each T In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1")
            Me.BindPort(T, "outp", "T37in_Wheel_In", ErrList)
        Next

        ' F6 cores receive on the same T37in_Wheel_In input name as F1.
        For Each T In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F6")
            Me.BindPort(T, "outp", "T37in_Wheel_In", ErrList)
        Next

        ' F7 cores receive the same output on a different input, T42in_In_Permitted_Wheel.
        For Each T In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F7")
            Me.BindPort(T, "outp", "T42in_In_Permitted_Wheel", ErrList)
        Next

    End Sub
#End Region

    ''' <summary>
    ''' The cast to T37 makes this core valid only for T37 buttons.
    ''' </summary>
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("122c09aa-104f-452e-85cf-b5f35a39e73c")
        Dim O As Object = New OutputPort_outp("outp", Me, CType(D, T37))
        O.SetStudioId("ade19e80-aa3b-465e-8273-064ff6e335c0")
    End Sub

#Region "Output Ports"
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As T37)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
#End Region

End Class

End Namespace
