' Defines simulator devices for the SubS_TDS subsystem: four PulseIndicator devices (t75, t82,
' t83, t84), each with an input port carrying PulsedIn, and one PulseButton device, T88, whose
' PulsedOut output is wired to cores named SubS_TDS.F1, F6 and F7. Each device builds its core
' lazily in GetSimCore, pushes it into any base-class property called SimCore, and caches the port
' the core created. The indicator cores' Bind only clears bindings, while T88's core binds its
' output to named destination ports. Indicator devices then drive their state machine from the
' core's start, advance and end events, which are wired only once GetSimCore has assigned SimCore.
Imports SySimFWK
Imports SMSupport
Imports System.ComponentModel
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls


Namespace Simulator_TDS.SubS_TDSPackage

''' <summary>
''' A PulseIndicator Device
''' </summary>
''' <definition>
''' <version>1.0</version>
''' </definition>
<ToolboxItem(True)>
Public Class t75
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice
    ''' <summary>
    ''' Shown in the designer's property grid under the SySim category; the default text pairs the
    ''' device name with its control kind.
    ''' </summary>
    <Category("SySim")>
    <Description("Control Tooltip")>
    Public Property SySimTooltip As String = "t75:PulseIndicator"
    ''' <summary>
    ''' Shadows hides any inherited member called SimCore, and WithEvents makes the Handles clauses
    ''' below attach only when this field is assigned. Until GetSimCore runs, none of the simulation
    ''' events reach this device.
    ''' </summary>
    Protected Shadows WithEvents SimCore As OSimDeviceCore
    ''' <summary>
    ''' Creates the core once and returns the cached one afterwards, so repeated calls never build a
    ''' second core or port.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New t75_PulseIndicator_In_SubS_TDS("SubS_TDS.t75", Me)
            ' The walk starts at the base type because this class holds SimCore as a field, which
            ' GetProperty would not find. Each ancestor that has a property named SimCore, matched
            ' ignoring case and public or not, is set to the same core, so inherited code sees it
            ' too.
            Dim T = Me.GetType.BaseType
            While T IsNot Nothing
                Dim PInfo = T.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                If PInfo IsNot Nothing Then PInfo.SetValue(Me, SimCore, Nothing)
                T = T.BaseType
            End While
            '--- Create references to the InputPorts
            inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of PulsedIn))
        End If
        Return SimCore
    End Function
    Private LastScanTime As System.TimeSpan
    ''' <summary>
    ''' On each time advance a fresh, default Duration is passed with the target time to
    ''' SMQueueStep. No state carries over between calls.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim D = New Duration()
        Me.SMQueueStep(Tm, D)
    End Sub
    ''' <summary>
    ''' The state machine is initialized here rather than at construction, so each simulation run
    ''' starts it afresh.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub
    ''' <summary>
    ''' Mirrors OnSimulationStart: the state machine is terminated when the core reports the end of
    ''' the run.
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class


''' <summary>
''' Implements the Deploy PulseIndicator Core (a SySim port)
''' </summary>
''' <definition>
''' <version>1.0</version>
''' </definition>
Public Class t82_PulseIndicator_In_SubS_TDS
    Inherits OSimDeviceCore
    ''' <summary>
    ''' The caller passes the name first and the device second, but the base constructor takes them
    ''' the other way round.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        MyBase.SetStudioId("7bb2aa81-ad63-4f39-b137-50e83b2e17d2")
        ' The port is kept in no field. GetSimCore later fetches it by the name "inp" through
        ' GetInPorts, so that name must match the one used there.
        Dim inp As Object = New InputPort_inp("inp", Me, D)
        inp.SetStudioId("eddcc361-0773-4b03-9092-bd87be759238")
    End Sub
    ''' <summary>
    ''' Auto-generated section with Ports to be used in the Bind method (please do not modify)
    ''' </summary>
    Public Class InputPort_inp
        Inherits OInputPort(Of PulsedIn)
        ''' <summary>
        ''' The owner is passed on to the base port only as Object.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As t82)
            MyBase.New(N, Core, CType(PortOwner, Object))
        End Sub
    End Class
    ''' <summary>
    ''' Only clears existing bindings and adds none, because this core has just an input port. Data
    ''' reaches it when another core's Bind targets its "inp" port.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        MyBase.UnBind()
    End Sub
End Class
''' <summary>
''' A PulseIndicator Device
''' </summary>
''' <definition>
''' <version>1.0</version>
''' </definition>
<ToolboxItem(True)>
Public Class t82
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice
    <Category("SySim")>
    <Description("Control Tooltip")>
    Public Property SySimTooltip As String = "t82:PulseIndicator"
    Protected Shadows WithEvents SimCore As OSimDeviceCore
    ''' <summary>
    ''' Same lazy creation and reflection walk as in t75: it builds the core once, shares it with
    ''' any base-class SimCore property, and then caches the "inp" port.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' "SubS_TDS.t82" is the core name that other cores look up through GetAllSimCoreNamed
            ' when binding to this device.
            SimCore = New t82_PulseIndicator_In_SubS_TDS("SubS_TDS.t82", Me)
            Dim T = Me.GetType.BaseType
            While T IsNot Nothing
                Dim PInfo = T.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                If PInfo IsNot Nothing Then PInfo.SetValue(Me, SimCore, Nothing)
                T = T.BaseType
            End While
            '--- Create references to the InputPorts
            inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of PulsedIn))
        End If
        Return SimCore
    End Function
    Private LastScanTime As System.TimeSpan
    ''' <summary>
    ''' Each advance queues one state-machine step at time Tm with a new Duration.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim D = New Duration()
        Me.SMQueueStep(Tm, D)
    End Sub
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class


''' <summary>
''' Implements the Deploy PulseIndicator Core (a SySim port)
''' </summary>
''' <definition>
''' <version>1.0</version>
''' </definition>
Public Class t83_PulseIndicator_In_SubS_TDS
    Inherits OSimDeviceCore
    ''' <summary>
    ''' Same layout as the t82 core: the device is passed first to the base constructor, and an
    ''' "inp" port is created for GetSimCore to find by name.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        MyBase.SetStudioId("168391db-b0a1-43e6-94a1-83f9ddcd89da")
        Dim inp As Object = New InputPort_inp("inp", Me, D)
        inp.SetStudioId("e84bcf5e-caa3-4b62-8715-a19ecd182048")
    End Sub
    ''' <summary>
    ''' Auto-generated section with Ports to be used in the Bind method (please do not modify)
    ''' </summary>
    Public Class InputPort_inp
        Inherits OInputPort(Of PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As t83)
            MyBase.New(N, Core, CType(PortOwner, Object))
        End Sub
    End Class
    ''' <summary>
    ''' Clears the bindings and binds nothing outward. This device is only a destination.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        MyBase.UnBind()
    End Sub
End Class
''' <summary>
''' A PulseIndicator Device
''' </summary>
''' <definition>
''' <version>1.0</version>
''' </definition>
<ToolboxItem(True)>
Public Class t83
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice
    <Category("SySim")>
    <Description("Control Tooltip")>
    Public Property SySimTooltip As String = "t83:PulseIndicator"
    Protected Shadows WithEvents SimCore As OSimDeviceCore
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' "SubS_TDS.t83" is the name under which other cores find this device when binding.
            SimCore = New t83_PulseIndicator_In_SubS_TDS("SubS_TDS.t83", Me)
            Dim T = Me.GetType.BaseType
            While T IsNot Nothing
                Dim PInfo = T.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                If PInfo IsNot Nothing Then PInfo.SetValue(Me, SimCore, Nothing)
                T = T.BaseType
            End While
            '--- Create references to the InputPorts
            inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of PulsedIn))
        End If
        Return SimCore
    End Function
    Private LastScanTime As System.TimeSpan
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim D = New Duration()
        Me.SMQueueStep(Tm, D)
    End Sub
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class


''' <summary>
''' Implements the Deploy PulseIndicator Core (a SySim port)
''' </summary>
''' <definition>
''' <version>1.0</version>
''' </definition>
Public Class t84_PulseIndicator_In_SubS_TDS
    Inherits OSimDeviceCore
    ''' <summary>
    ''' Builds the t84 core with one "inp" port that GetSimCore retrieves by that exact name.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        MyBase.SetStudioId("0801852b-9d79-4c10-963f-b029d1d4b72a")
        Dim inp As Object = New InputPort_inp("inp", Me, D)
        inp.SetStudioId("0d59e3bf-273d-4250-b6a1-deb2085d7921")
    End Sub
    ''' <summary>
    ''' Auto-generated section with Ports to be used in the Bind method (please do not modify)
    ''' </summary>
    Public Class InputPort_inp
        Inherits OInputPort(Of PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As t84)
            MyBase.New(N, Core, CType(PortOwner, Object))
        End Sub
    End Class
    ''' <summary>
    ''' Input-only core: Bind just undoes earlier bindings.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        MyBase.UnBind()
    End Sub
End Class
''' <summary>
''' A PulseIndicator Device
''' </summary>
''' <definition>
''' <version>1.0</version>
''' </definition>
<ToolboxItem(True)>
Public Class t84
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice
    <Category("SySim")>
    <Description("Control Tooltip")>
    Public Property SySimTooltip As String = "t84:PulseIndicator"
    Protected Shadows WithEvents SimCore As OSimDeviceCore
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' "SubS_TDS.t84" is the lookup name other cores use to reach this device's port.
            SimCore = New t84_PulseIndicator_In_SubS_TDS("SubS_TDS.t84", Me)
            Dim T = Me.GetType.BaseType
            While T IsNot Nothing
                Dim PInfo = T.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                If PInfo IsNot Nothing Then PInfo.SetValue(Me, SimCore, Nothing)
                T = T.BaseType
            End While
            '--- Create references to the InputPorts
            inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of PulsedIn))
        End If
        Return SimCore
    End Function
    Private LastScanTime As System.TimeSpan
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim D = New Duration()
        Me.SMQueueStep(Tm, D)
    End Sub
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class


''' <summary>
''' Implements the T88_PulseButton Core (a SySim port)
''' </summary>
''' <definition>
''' <version>1.0</version>
''' </definition>
Public Class T88_PulseButton_In_SubS_TDS
    Inherits OSimDeviceCore
    ''' <summary>
    ''' Creates the button core with a single output port named "outp", which T88.GetSimCore fetches
    ''' by name through GetOutPorts.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        MyBase.SetStudioId("8f56640c-6511-4b79-8bfc-a1880fb293b9")
        Dim outp As Object = New OutputPort_outp("outp", Me, D)
        outp.SetStudioId("4602f8ab-4138-43bc-b6a9-0b51bf2ae1fc")
    End Sub
    ''' <summary>
    ''' Auto-generated section with Ports to be used in the Bind method (please do not modify)
    ''' </summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        ''' <summary>
        ''' Ties the output port to its core and to the T88 device, passed on as Object.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As T88)
            MyBase.New(N, Core, CType(PortOwner, Object))
        End Sub
    End Class
    ''' <summary>
    ''' Wires outp to every core registered under each of three names. For example, two cores named
    ''' SubS_TDS.F1, none named F6 and one named F7 give three BindPort calls, and a name with no
    ''' cores binds nothing.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        ' Clearing first means calling Bind again does not stack duplicate bindings from a
        ' previous run.
        MyBase.UnBind()
        '--- Auto-Generated Binding for the OutputPort =  outp  ---'
        '---- Binding for the DestCore =  SubS_TDS.F1  to the OutputPort outp  ----'
        For Each DestCore In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1")
            ' BindPort takes the destination core, the local port name, the destination port name
            ' and the error list that collects any binding problems.
            MyBase.BindPort(DestCore, "outp", "T37in_Wheel_In", ErrList)
        Next
        '---- Binding for the DestCore =  SubS_TDS.F6  to the OutputPort outp  ----'
        For Each DestCore In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F6")
            ' F6 receives the same destination port name as F1.
            MyBase.BindPort(DestCore, "outp", "T37in_Wheel_In", ErrList)
        Next
        '---- Binding for the DestCore =  SubS_TDS.F7  to the OutputPort outp  ----'
        For Each DestCore In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F7")
            ' F7 is bound through a different destination port name than F1 and F6.
            MyBase.BindPort(DestCore, "outp", "T88in_In_Not_Permitted_Wheel", ErrList)
        Next
    End Sub
End Class
''' <summary>
''' A T88 Device
''' </summary>
''' <definition>
''' <version>1.0</version>
''' </definition>
<ToolboxItem(True)>
Public Class T88
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice
    <Category("SySim")>
    <Description("Control Tooltip")>
    Public Property SySimTooltip As String = "T88:PulseButton"
    ''' <summary>
    ''' As in the indicator devices, assigning this field attaches event handlers, but T88 declares
    ''' no Handles clauses, so its core's events drive nothing here.
    ''' </summary>
    Protected Shadows WithEvents SimCore As OSimDeviceCore
    ''' <summary>
    ''' Builds the T88 core once, copies it into any ancestor's SimCore property, then caches outp
    ''' so the button can publish PulsedOut values through it.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' "SubS_TDS.T88" is the name under which this core is registered.
            SimCore = New T88_PulseButton_In_SubS_TDS("SubS_TDS.T88", Me)
            Dim T = Me.GetType.BaseType
            While T IsNot Nothing
                Dim PInfo = T.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                If PInfo IsNot Nothing Then PInfo.SetValue(Me, SimCore, Nothing)
                T = T.BaseType
            End While
            '--- Create references to the OutputPorts
            outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of PulsedOut))
        End If
        ' Later calls return this same core, so the cached outp keeps pointing to the port that
        ' Bind wired up.
        Return SimCore
    End Function
    Private LastScanTime As System.TimeSpan
End Class
End Namespace
