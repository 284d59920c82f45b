' Connects the pulse-button and pulse-indicator controls of the SubS_LS_SR subsystem to the SySim
' simulation. Each control is paired with a core class that owns the control's single port. On its
' first call, a control's GetSimCore builds the core, pushes that core into any SimCore property
' on the control's base classes, and then fetches the port by name into the inherited outp or inp
' member. Each core's constructor registers one port under a fixed name. Its Bind clears old links
' and then connects that port to a named port on every core the sim master returns for a dotted
' core name. The indicator's step, start and end handlers only receive events once GetSimCore has
' assigned the WithEvents field.
Imports System.ComponentModel
Imports SySimFWK

Namespace NEW_Simulator_LS.SubS_LS_SRPackage
    ''' <summary>
    ''' ToolboxItem(True) lets the designer offer this control in its toolbox. The control is a
    ''' PulseButton that also implements OISimDevice, so the simulator can ask it for its core.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class t23in_Signal_Aspect
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements OISimDevice

        ''' <summary>
        ''' Holds the one core for this control. It stays Nothing until GetSimCore runs. Because it
        ''' is WithEvents, any Handles SimCore method attaches only when it is assigned.
        ''' </summary>
        Protected WithEvents SimCore As OSimDeviceCore

        ''' <summary>
        ''' The default tooltip joins the class name and control kind with a colon. The setter
        ''' accepts any string, Nothing included, without checks.
        ''' </summary>
        Private _SySimTooltip As String = "t23in_Signal_Aspect:PulseButton"
        ''' <summary>
        ''' Category and Description place this property under SySim, with that text, in the
        ''' designer's property grid.
        ''' </summary>
        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip() As String
            Get
                Return _SySimTooltip
            End Get
            Set(ByVal value As String)
                _SySimTooltip = value
            End Set
        End Property

        Dim LastScanTime As TimeSpan

        ''' <summary>
        ''' Creates the core lazily, so every call after the first returns the same instance.
        ''' Overridable lets a derived control return a different core.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                ' The dotted name is the key that other cores pass to GetAllSimCoreNamed when they
                ' bind to this one, so it must stay in step with those lookups.
                SimCore = New t23in_Signal_Aspect_PulseButton_In_SubS_LS_SR("SubS_LS_SR.t23in_Signal_Aspect", Me)
                Dim objType As Type = Me.GetType
                Dim baseType As Type = objType.BaseType
                ' The walk starts at the direct base type and climbs to Object, whose BaseType is
                ' Nothing, which ends the loop. This class's own SimCore is a field, so
                ' GetProperty would not find it anyway.
                Do Until baseType Is Nothing
                    ' IgnoreCase with both Public and NonPublic matches an instance property
                    ' spelled SimCore in any casing. Base-class code that reads its own SimCore
                    ' property therefore sees this same core.
                    Dim pi As Reflection.PropertyInfo = baseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                    ' A type with no such property returns Nothing and is skipped. An inherited
                    ' property is found again on each type up to the one that declares it, and
                    ' each time it is set to the same core.
                    If Not pi Is Nothing Then pi.SetValue(Me, SimCore, Nothing)
                    baseType = baseType.BaseType
                Loop
                ' This must run after SimCore is assigned. The name has to match the one the
                ' core's constructor gave the port, or no port is found.
                outp = SimCore.GetOutPorts("outp")
            End If
            Return SimCore
        End Function

    End Class


#If False Then ' Repeat of the core in t23in_Signal_Aspect_PulseButton_In_SubS_LS_SR.vb, which binds the real port; kept out of the build.
    ''' <summary>
    ''' Core giving t23in_Signal_Aspect one PulsedOut output that fans out to two blocks.
    ''' </summary>
    Public Class t23in_Signal_Aspect_PulseButton_In_SubS_LS_SR
        Inherits OSimDeviceCore

        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            ' Passes the device and then the name to the base, which is the reverse of this
            ' constructor's parameter order.
            MyBase.New(D, N)
            [SetStudioId]("adbe017d-902b-4999-bc92-4efba0c0445c")
            ' CObj makes the .SetStudioId call late bound, so it is resolved at run time on the
            ' port object. The port is not stored in a variable here, so later access goes through
            ' its name, outp.
            With CObj(New OutputPort_outp("outp", Me, D)) : .SetStudioId("165ea5bc-ed07-4225-8dc6-f7130a214462") : End With
        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As t23in_Signal_Aspect)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' Calling UnBind first drops links from an earlier Bind, so a repeated Bind rebuilds the
        ''' links rather than adding to them.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim simpin As OSimDeviceCore = Nothing
            UnBind()

            ' GetAllSimCoreNamed may return several cores or none. With none, this loop binds
            ' nothing and adds nothing to ErrList itself.
            For Each simpin In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Block3")
                ' ErrList is handed to BindPort so that it can report a failed link, such as a
                ' missing t23in_SI_Aspect port on a Block3 core.
                BindPort(simpin, "outp", "t23in_SI_Aspect", ErrList)
            Next

            ' The same output port is also linked to Block4 under the same target port name, so
            ' one pulse reaches both blocks.
            For Each simpin In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Block4")
                BindPort(simpin, "outp", "t23in_SI_Aspect", ErrList)
            Next
        End Sub

    End Class
#End If

    ''' <summary>
    ''' Follows the same device pattern as t23in_Signal_Aspect, but its only port goes to a single
    ''' block.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class t25in_Luminosity
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore

        Private _SySimTooltip As String = "t25in_Luminosity:PulseButton"
        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip() As String
            Get
                Return _SySimTooltip
            End Get
            Set(ByVal value As String)
                _SySimTooltip = value
            End Set
        End Property

        Dim LastScanTime As TimeSpan

        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                ' This core's lookup key is SubS_LS_SR.t25in_Luminosity.
                SimCore = New t25in_Luminosity_PulseButton_In_SubS_LS_SR("SubS_LS_SR.t25in_Luminosity", Me)
                Dim objType As Type = Me.GetType
                Dim baseType As Type = objType.BaseType
                Do Until baseType Is Nothing
                    Dim pi As Reflection.PropertyInfo = baseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                    If Not pi Is Nothing Then pi.SetValue(Me, SimCore, Nothing)
                    baseType = baseType.BaseType
                Loop
                ' The port name must equal the one registered in
                ' t25in_Luminosity_PulseButton_In_SubS_LS_SR's constructor.
                outp = SimCore.GetOutPorts("outp")
            End If
            Return SimCore
        End Function

    End Class


    ''' <summary>
    ''' Core that gives t25in_Luminosity a single PulsedOut port named outp.
    ''' </summary>
    Public Class t25in_Luminosity_PulseButton_In_SubS_LS_SR
        Inherits OSimDeviceCore

        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            [SetStudioId]("a01b8086-9639-47ee-9d69-baf949da942c")
            ' The studio ids for the core and its port are fixed strings that are set once, at
            ' construction.
            With CObj(New OutputPort_outp("outp", Me, D)) : .SetStudioId("80153155-beb3-4afc-9192-fc8799f6290c") : End With
        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            ''' <summary>
            ''' PortOwner is typed to the concrete control, while the core passes a plain
            ''' PulseButton. The narrowing conversion is checked at run time and throws
            ''' InvalidCastException unless D really is a t25in_Luminosity.
            ''' </summary>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As t25in_Luminosity)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' Rebuilds the links from scratch each time it is called, starting with UnBind.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim simpin As OSimDeviceCore = Nothing
            UnBind()

            ' If the master holds one core named SubS_LS_SR.Block4, outp gets one link to its
            ' t25in_Luminosity port. If it holds two, each gets its own link.
            For Each simpin In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Block4")
                BindPort(simpin, "outp", "t25in_Luminosity", ErrList)
            Next
        End Sub

    End Class

    ''' <summary>
    ''' Pulse button whose output goes to the S_SCI_Gen core rather than to a numbered block.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class T44in_Initiate_Maintenance
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore

        Private _SySimTooltip As String = "T44in_Initiate_Maintenance:PulseButton"
        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip() As String
            Get
                Return _SySimTooltip
            End Get
            Set(ByVal value As String)
                _SySimTooltip = value
            End Set
        End Property

        Dim LastScanTime As TimeSpan

        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                ' A name mismatch between this key and the lookups in other cores leaves this
                ' device unbound without any error at this point.
                SimCore = New T44in_Initiate_Maintenance_PulseButton_In_SubS_LS_SR("SubS_LS_SR.T44in_Initiate_Maintenance", Me)
                Dim objType As Type = Me.GetType
                Dim baseType As Type = objType.BaseType
                Do Until baseType Is Nothing
                    Dim pi As Reflection.PropertyInfo = baseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                    If Not pi Is Nothing Then pi.SetValue(Me, SimCore, Nothing)
                    baseType = baseType.BaseType
                Loop
                ' The member is inherited from PulseButton and is filled in only after the core
                ' exists.
                outp = SimCore.GetOutPorts("outp")
            End If
            Return SimCore
        End Function

    End Class


    ''' <summary>
    ''' Core with one PulsedOut port for T44in_Initiate_Maintenance.
    ''' </summary>
    Public Class T44in_Initiate_Maintenance_PulseButton_In_SubS_LS_SR
        Inherits OSimDeviceCore

        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            [SetStudioId]("82685663-543b-4bd2-9f69-638ab9b65ab7")
            ' The port is created with Me as its core, which ties it to this instance rather than
            ' to the control.
            With CObj(New OutputPort_outp("outp", Me, D)) : .SetStudioId("36219f0d-ef6f-4e29-a219-c30fe1d5917b") : End With
        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            ''' <summary>
            ''' D must be a T44in_Initiate_Maintenance, or the call fails at run time.
            ''' </summary>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As T44in_Initiate_Maintenance)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim simpin As OSimDeviceCore = Nothing
            UnBind()

            ' T44 through T49, apart from the T46 indicator, all bind to S_SCI_Gen, each onto a
            ' port that carries the button's own name.
            For Each simpin In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.S_SCI_Gen")
                BindPort(simpin, "outp", "T44in_Initiate_Maintenance", ErrList)
            Next
        End Sub

    End Class

    ''' <summary>
    ''' Pulse button for resetting a severe error; it is wired like T44, with its own target port.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class T45in_Reset_Severe_Error
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore

        Private _SySimTooltip As String = "T45in_Reset_Severe_Error:PulseButton"
        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip() As String
            Get
                Return _SySimTooltip
            End Get
            Set(ByVal value As String)
                _SySimTooltip = value
            End Set
        End Property

        Dim LastScanTime As TimeSpan

        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                ' Repeat calls skip this block and return the core that already exists.
                SimCore = New T45in_Reset_Severe_Error_PulseButton_In_SubS_LS_SR("SubS_LS_SR.T45in_Reset_Severe_Error", Me)
                Dim objType As Type = Me.GetType
                Dim baseType As Type = objType.BaseType
                Do Until baseType Is Nothing
                    Dim pi As Reflection.PropertyInfo = baseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                    If Not pi Is Nothing Then pi.SetValue(Me, SimCore, Nothing)
                    baseType = baseType.BaseType
                Loop
                outp = SimCore.GetOutPorts("outp")
            End If
            Return SimCore
        End Function

    End Class


    ''' <summary>
    ''' Core with one PulsedOut port for T45in_Reset_Severe_Error.
    ''' </summary>
    Public Class T45in_Reset_Severe_Error_PulseButton_In_SubS_LS_SR
        Inherits OSimDeviceCore

        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            [SetStudioId]("88e0193d-a9f0-49cf-a847-9b94227e8e75")
            With CObj(New OutputPort_outp("outp", Me, D)) : .SetStudioId("06aeb7e4-a847-4d40-a326-0c03769bde25") : End With
        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            ''' <summary>
            ''' D must be a T45in_Reset_Severe_Error at run time.
            ''' </summary>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As T45in_Reset_Severe_Error)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim simpin As OSimDeviceCore = Nothing
            UnBind()

            ' Links only to a port named T45in_Reset_Severe_Error on each S_SCI_Gen core.
            For Each simpin In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.S_SCI_Gen")
                BindPort(simpin, "outp", "T45in_Reset_Severe_Error", ErrList)
            Next
        End Sub

    End Class

    ''' <summary>
    ''' Unlike the buttons, this control is a PulseIndicator. It reads an input port and reacts to
    ''' simulation events.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class T46out_Con_Other_PDI_Version_Request
        Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore

        Private _SySimTooltip As String = "T46out_Con_Other_PDI_Version_Request:PulseIndicator"
        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip() As String
            Get
                Return _SySimTooltip
            End Get
            Set(ByVal value As String)
                _SySimTooltip = value
            End Set
        End Property

        Dim LastScanTime As TimeSpan

        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                ' Assigning the WithEvents field here is what attaches the three handlers below.
                SimCore = New T46out_Con_Other_PDI_Version_Request_PulseIndicator_In_SubS_LS_SR("SubS_LS_SR.T46out_Con_Other_PDI_Version_Request", Me)
                Dim objType As Type = Me.GetType
                Dim baseType As Type = objType.BaseType
                Do Until baseType Is Nothing
                    Dim pi As Reflection.PropertyInfo = baseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                    If Not pi Is Nothing Then pi.SetValue(Me, SimCore, Nothing)
                    baseType = baseType.BaseType
                Loop
                ' Here the member fetched is the input port inp, not outp.
                inp = SimCore.GetInPorts("inp")
            End If
            Return SimCore
        End Function

        ''' <summary>
        ''' Each call passes the target time and a newly made Duration to SMQueueStep, so no
        ''' Duration object is reused between steps.
        ''' </summary>
        Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
            Dim StepDuration As New SMSupport.Duration
            SMQueueStep(Tm, StepDuration)
        End Sub

        ''' <summary>
        ''' Runs on every OnSimulationStart raised by this control's core, and so runs again if a
        ''' simulation is restarted.
        ''' </summary>
        Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            SMGInitialize(False)
        End Sub

        ''' <summary>
        ''' Pairs with OnSimulationStart; SMGTerminate is called when the core signals the end of
        ''' the simulation.
        ''' </summary>
        Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            SMGTerminate()
        End Sub

    End Class

    ''' <summary>
    ''' Core with one PulsedIn input named inp, matching the lookup in
    ''' T46out_Con_Other_PDI_Version_Request.GetSimCore.
    ''' </summary>
    Public Class T46out_Con_Other_PDI_Version_Request_PulseIndicator_In_SubS_LS_SR
        Inherits OSimDeviceCore

        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
            MyBase.New(D, N)
            [SetStudioId]("c0ae8769-8dad-4ff3-975c-9b01dbb0ba9b")
            ' The same late-bound With pattern is used as for the output ports, but it is applied
            ' to an input port.
            With CObj(New InputPort_inp("inp", Me, D)) : .SetStudioId("a75e3a07-683c-437c-91b6-0d5edccc3133") : End With
        End Sub

        Public Class InputPort_inp
            Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            ''' <summary>
            ''' D must be a T46out_Con_Other_PDI_Version_Request at run time.
            ''' </summary>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As T46out_Con_Other_PDI_Version_Request)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' Only clears existing links. This core creates no link for inp itself.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim simpin As OSimDeviceCore = Nothing
            UnBind()
        End Sub

    End Class

    ''' <summary>
    ''' Pulse button that, like T44 and T45, sends its pulse to S_SCI_Gen.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class T47in_Con_Other_PDI_Version_Available
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore

        Private _SySimTooltip As String = "T47in_Con_Other_PDI_Version_Available:PulseButton"
        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip() As String
            Get
                Return _SySimTooltip
            End Get
            Set(ByVal value As String)
                _SySimTooltip = value
            End Set
        End Property

        Dim LastScanTime As TimeSpan

        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                ' The core name adds the SubS_LS_SR prefix to the control's class name.
                SimCore = New T47in_Con_Other_PDI_Version_Available_PulseButton_In_SubS_LS_SR("SubS_LS_SR.T47in_Con_Other_PDI_Version_Available", Me)
                Dim objType As Type = Me.GetType
                Dim baseType As Type = objType.BaseType
                Do Until baseType Is Nothing
                    Dim pi As Reflection.PropertyInfo = baseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                    If Not pi Is Nothing Then pi.SetValue(Me, SimCore, Nothing)
                    baseType = baseType.BaseType
                Loop
                ' The name must match the port name used in the core's constructor.
                outp = SimCore.GetOutPorts("outp")
            End If
            Return SimCore
        End Function

    End Class


    ''' <summary>
    ''' Core with one PulsedOut port for T47in_Con_Other_PDI_Version_Available.
    ''' </summary>
    Public Class T47in_Con_Other_PDI_Version_Available_PulseButton_In_SubS_LS_SR
        Inherits OSimDeviceCore

        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            [SetStudioId]("2f0b6147-7762-49e4-a8b3-c269a6a12b87")
            With CObj(New OutputPort_outp("outp", Me, D)) : .SetStudioId("c3bee06d-8503-4ed5-a1e1-f98d0b418d41") : End With
        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            ''' <summary>
            ''' D must be a T47in_Con_Other_PDI_Version_Available at run time.
            ''' </summary>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As T47in_Con_Other_PDI_Version_Available)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim simpin As OSimDeviceCore = Nothing
            UnBind()

            ' Each S_SCI_Gen core found gets one link to its T47in_Con_Other_PDI_Version_Available
            ' port.
            For Each simpin In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.S_SCI_Gen")
                BindPort(simpin, "outp", "T47in_Con_Other_PDI_Version_Available", ErrList)
            Next
        End Sub

    End Class

    ''' <summary>
    ''' Pulse button for disabling or disconnecting the PDI, wired to S_SCI_Gen.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class T48in_Disable_Or_Disconnect_PDI_EfeS
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore

        Private _SySimTooltip As String = "T48in_Disable_Or_Disconnect_PDI_EfeS:PulseButton"
        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip() As String
            Get
                Return _SySimTooltip
            End Get
            Set(ByVal value As String)
                _SySimTooltip = value
            End Set
        End Property

        Dim LastScanTime As TimeSpan

        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                ' This is created once per control instance; later calls reuse it.
                SimCore = New T48in_Disable_Or_Disconnect_PDI_EfeS_PulseButton_In_SubS_LS_SR("SubS_LS_SR.T48in_Disable_Or_Disconnect_PDI_EfeS", Me)
                Dim objType As Type = Me.GetType
                Dim baseType As Type = objType.BaseType
                Do Until baseType Is Nothing
                    Dim pi As Reflection.PropertyInfo = baseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                    If Not pi Is Nothing Then pi.SetValue(Me, SimCore, Nothing)
                    baseType = baseType.BaseType
                Loop
                ' This must follow the SimCore assignment, because the lookup goes through the
                ' core.
                outp = SimCore.GetOutPorts("outp")
            End If
            Return SimCore
        End Function

    End Class


    ''' <summary>
    ''' Core with one PulsedOut port for T48in_Disable_Or_Disconnect_PDI_EfeS.
    ''' </summary>
    Public Class T48in_Disable_Or_Disconnect_PDI_EfeS_PulseButton_In_SubS_LS_SR
        Inherits OSimDeviceCore

        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            [SetStudioId]("5386f7a0-a4ac-48c8-8ad7-93094c9904c8")
            With CObj(New OutputPort_outp("outp", Me, D)) : .SetStudioId("e6a5d657-438e-4b37-9c78-8fc672de719c") : End With
        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            ''' <summary>
            ''' D must be a T48in_Disable_Or_Disconnect_PDI_EfeS at run time.
            ''' </summary>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As T48in_Disable_Or_Disconnect_PDI_EfeS)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim simpin As OSimDeviceCore = Nothing
            UnBind()

            ' Links outp to the T48in_Disable_Or_Disconnect_PDI_EfeS port on each S_SCI_Gen core.
            For Each simpin In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.S_SCI_Gen")
                BindPort(simpin, "outp", "T48in_Disable_Or_Disconnect_PDI_EfeS", ErrList)
            Next
        End Sub

    End Class


    ''' <summary>
    ''' Core for the enable-or-connect button. It has the same shape as T48's core and also binds to
    ''' S_SCI_Gen.
    ''' </summary>
    Public Class T49in_Enable_Or_Connect_PDI_EfeS_PulseButton_In_SubS_LS_SR
        Inherits OSimDeviceCore

        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            [SetStudioId]("36f80be5-1eae-4a22-a61e-855fdf024503")
            ' As in the other cores, the port name outp is what the control's GetSimCore must look
            ' up.
            With CObj(New OutputPort_outp("outp", Me, D)) : .SetStudioId("f2821fa4-6a96-47f4-a2cf-64ebec018009") : End With
        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            ''' <summary>
            ''' PortOwner requires a T49in_Enable_Or_Connect_PDI_EfeS, so the device passed to the
            ''' core's constructor must be one at run time.
            ''' </summary>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As T49in_Enable_Or_Connect_PDI_EfeS)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim simpin As OSimDeviceCore = Nothing
            UnBind()

            ' Links outp to the T49in_Enable_Or_Connect_PDI_EfeS port on each S_SCI_Gen core. If
            ' none are found, no link is made.
            For Each simpin In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.S_SCI_Gen")
                BindPort(simpin, "outp", "T49in_Enable_Or_Connect_PDI_EfeS", ErrList)
            Next
        End Sub

    End Class


End Namespace
