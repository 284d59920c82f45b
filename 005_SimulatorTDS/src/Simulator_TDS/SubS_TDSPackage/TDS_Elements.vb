' Connects designer controls to simulation cores for the SubS_TDS subsystem: six pulse-button
' controls (T61, T62, t70, t72, t73, t74) and two pulse-indicator controls (t64, t66), each paired
' with its own OSimDeviceCore subclass. A control's GetSimCore lazily builds its core, whose
' constructor creates one named port. It then pushes that core into any SimCore property found up
' the control's base-type chain and reads the port back by name into the control. Each button
' core's Bind attaches its "outp" port to a named input on every core registered as "SubS_TDS.F13"
' or "SubS_TDS.S1". The indicator cores make no bindings; instead their controls turn the core's
' start, advance and end events into state-machine calls.
Imports System.ComponentModel
Imports EULYNX_Profile.Controls
Imports SMSupport
Imports SySimFWK


Namespace Simulator_TDS.SubS_TDSPackage

#Region "T61_InP_PulseButton in SubS_TDS"
    ''' <summary>
    ''' Simulation core behind the T61 control; its constructor creates the single output port that
    ''' Bind later attaches.
    ''' </summary>
    Public Class T61_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        ''' <summary>
        ''' Binding is redone from scratch on each call: UnBind runs first, then the port is
        ''' attached again to whatever cores currently carry the target name.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim CoreObj As OSimDeviceCore = Nothing

            UnBind()
            'outp
            For Each CoreObj In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F13")
                ' Every core registered under "SubS_TDS.F13" gets the link. If none is found, the
                ' loop body never runs and this method adds nothing to ErrList. The third argument
                ' names the input on the found core, and ErrList collects whatever BindPort
                ' reports.
                BindPort(CoreObj, "outp", "T61in_Passing_Without_Direction", ErrList)
            Next
        End Sub
        ''' <summary>
        ''' Port carrying PulsedOut values, declared inside this core so that its owner parameter
        ''' can be the concrete T61 control.
        ''' </summary>
        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As T61)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' The argument order flips: this constructor takes the name and then the control, but the
        ''' base constructor takes the control and then the name. The port's owner parameter is
        ''' typed T61 while D is only a PulseButton, so D must be a T61 at run time for that
        ''' conversion to succeed.
        ''' </summary>
        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            SetStudioId("c506e872-95ea-42f3-acc2-dedf43a99ee6")
            ' P is declared As Object, so SetStudioId on the next line is resolved at run time.
            ' GetSimCore later fetches this port from the core by the name "outp", so the two
            ' strings must stay identical.
            Dim P As Object = New OutputPort_outp("outp", Me, D)
            P.SetStudioId("35daf333-e063-40f0-9520-7745d650782f")
        End Sub
    End Class

    ''' <summary>
    ''' ToolboxItem(True) lets the designer offer this control in its toolbox; the control creates
    ''' and owns the T61 core above.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class T61
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements OISimDevice
        ''' <summary>
        ''' The first call creates the core under the name "SubS_TDS.T61" and caches it in SimCore.
        ''' Later calls return that same instance and skip the setup.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New T61_PulseButton_In_SubS_TDS("SubS_TDS.T61", Me)

                'This sets the component SimCore property
                Dim CurrType As Type = Me.GetType
                ' The walk starts at the base type, not this class, because SimCore here is a
                ' field and GetProperty finds only properties. Each ancestor exposing a property
                ' that matches "SimCore" in any letter case, public or not, receives the core. An
                ' inherited public property is found again at each level below its declaring type,
                ' so it can be set more than once. The loop stops after System.Object, whose
                ' BaseType is Nothing.
                Dim BaseTypeName = CurrType.BaseType
                While BaseTypeName IsNot Nothing
                    Dim PInfo = BaseTypeName.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase _
                                                Or System.Reflection.BindingFlags.Instance _
                                                Or System.Reflection.BindingFlags.Public _
                                                Or System.Reflection.BindingFlags.NonPublic)
                    If PInfo IsNot Nothing Then PInfo.SetValue(Me, SimCore, Nothing)
                    BaseTypeName = BaseTypeName.BaseType
                End While
                ' Stores the port that the core constructor created into the control's outp
                ' member; the name must match the one used there.
                outp = SimCore.GetOutPorts("outp")
            End If
            Return SimCore
        End Function

        ''' <summary>
        ''' Appears in the designer's property grid under "SySim"; the default text joins the
        ''' control name and its control kind.
        ''' </summary>
        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String = "T61:PulseButton" Implements OISimDevice.SySimTooltip

        ''' <summary>
        ''' Because the field is WithEvents, any handler declared with Handles SimCore is attached
        ''' at the moment GetSimCore assigns it, not earlier.
        ''' </summary>
        Protected WithEvents SimCore As OSimDeviceCore

        Private LastScanTime As TimeSpan

    End Class
#End Region

#Region "T62_InP_PulseButton in SubS_TDS"
    ''' <summary>
    ''' Same structure as the T61 core, differing only in its identifiers and its target input name
    ''' on the "SubS_TDS.F13" cores.
    ''' </summary>
    Public Class T62_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim CoreObj As OSimDeviceCore = Nothing

            UnBind()
            'outp
            For Each CoreObj In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F13")
                ' Targets "T62in_Receiving_An_Undefined_Pattern" on the same set of cores named
                ' "SubS_TDS.F13" that T61 binds to. The two buttons reach them through separate
                ' input names.
                BindPort(CoreObj, "outp", "T62in_Receiving_An_Undefined_Pattern", ErrList)
            Next
        End Sub
        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As T62)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' As with T61, D must really be a T62 at run time for the port's owner conversion to
        ''' succeed.
        ''' </summary>
        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            SetStudioId("36fc79e9-779c-4762-a2fc-68eb8e649def")
            Dim P As Object = New OutputPort_outp("outp", Me, D)
            P.SetStudioId("79229152-f121-4f8d-9d37-8adbfab6d3ef")
        End Sub
    End Class

    <ToolboxItem(True)>
    Public Class T62
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements OISimDevice
        ''' <summary>
        ''' Lazily creates the core named "SubS_TDS.T62", then runs the same base-type property walk
        ''' as T61 before storing outp.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New T62_PulseButton_In_SubS_TDS("SubS_TDS.T62", Me)

                'This sets the component SimCore property
                Dim CurrType As Type = Me.GetType
                Dim BaseTypeName = CurrType.BaseType
                While BaseTypeName IsNot Nothing
                    Dim PInfo = BaseTypeName.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase _
                                                Or System.Reflection.BindingFlags.Instance _
                                                Or System.Reflection.BindingFlags.Public _
                                                Or System.Reflection.BindingFlags.NonPublic)
                    If PInfo IsNot Nothing Then PInfo.SetValue(Me, SimCore, Nothing)
                    BaseTypeName = BaseTypeName.BaseType
                End While
                outp = SimCore.GetOutPorts("outp")
            End If
            Return SimCore
        End Function

        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String = "T62:PulseButton" Implements OISimDevice.SySimTooltip

        Protected WithEvents SimCore As OSimDeviceCore

        Private LastScanTime As TimeSpan

    End Class
#End Region

#Region "t64_OutP_PulseIndicator in SubS_TDS"
    ''' <summary>
    ''' Indicator core with one PulsedIn input port named "inp".
    ''' </summary>
    Public Class t64_PulseIndicator_In_SubS_TDS
        Inherits OSimDeviceCore

        ''' <summary>
        ''' Only UnBind runs here; this core makes no BindPort calls of its own.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim CoreObj As OSimDeviceCore = Nothing

            UnBind()
            'inp
        End Sub

        Public Class InputPort_inp
            Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As t64)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' Follows the button-core pattern but creates an input port, "inp", instead of an output
        ''' port. D must be a t64 at run time for the owner conversion to succeed.
        ''' </summary>
        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
            MyBase.New(D, N)
            SetStudioId("d42bee86-8a06-4cc3-89b9-e3bfb966c239")
            Dim P As Object = New InputPort_inp("inp", Me, D)
            P.SetStudioId("cd0afdec-1e48-4b94-8fb3-16a4138dac49")
        End Sub

    End Class

    ''' <summary>
    ''' Besides wiring its core, this control maps the core's simulation lifecycle events onto
    ''' state-machine routines.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class t64
        Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator

        Implements OISimDevice

        ''' <summary>
        ''' The core is named "SubS_TDS.t64". Assigning SimCore here also attaches the three Handles
        ''' SimCore handlers below, so they receive no events until this method has run once.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New t64_PulseIndicator_In_SubS_TDS("SubS_TDS.t64", Me)

                'This sets the component SimCore property
                Dim CurrType As Type = Me.GetType
                Dim BaseTypeName = CurrType.BaseType
                While BaseTypeName IsNot Nothing
                    Dim PInfo = BaseTypeName.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase _
                                                Or System.Reflection.BindingFlags.Instance _
                                                Or System.Reflection.BindingFlags.Public _
                                                Or System.Reflection.BindingFlags.NonPublic)
                    If PInfo IsNot Nothing Then PInfo.SetValue(Me, SimCore, Nothing)
                    BaseTypeName = BaseTypeName.BaseType
                End While
                ' Input-side counterpart of the buttons' outp lookup: GetInPorts with the same
                ' "inp" name the core constructor used.
                inp = SimCore.GetInPorts("inp")
            End If
            Return SimCore
        End Function

        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String = "t64:PulseIndicator" Implements OISimDevice.SySimTooltip

        Protected WithEvents SimCore As OSimDeviceCore

        Private LastScanTime As TimeSpan

        ''' <summary>
        ''' Each time the core advances to time Tm, one state-machine step is queued for Tm together
        ''' with a newly constructed Duration holding default values.
        ''' </summary>
        Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
            Dim dur As New Duration
            SMQueueStep(Tm, dur)
        End Sub

        ''' <summary>
        ''' Start, advance and end map to SMGInitialize, SMQueueStep and SMGTerminate, so the state
        ''' machine is set up when a run begins and torn down when it ends.
        ''' </summary>
        Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            SMGInitialize(False)
        End Sub

        Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            SMGTerminate()
        End Sub

    End Class
#End Region

#Region "t66_OutP_PulseIndicator in SubS_TDS"
    ''' <summary>
    ''' Mirrors the t64 core with its own name and identifiers; its Bind likewise only unbinds.
    ''' </summary>
    Public Class t66_PulseIndicator_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim CoreObj As OSimDeviceCore = Nothing

            UnBind()
            'inp
        End Sub

        Public Class InputPort_inp
            Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As t66)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' D must be a t66 at run time for the port's owner parameter to accept it.
        ''' </summary>
        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
            MyBase.New(D, N)
            SetStudioId("a1c7e28e-fdc7-46b0-b80a-860b84c1fb5b")
            Dim P As Object = New InputPort_inp("inp", Me, D)
            P.SetStudioId("74dae875-72f1-4376-90d2-4ea4492ad737")
        End Sub

    End Class

    <ToolboxItem(True)>
    Public Class t66
        Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator

        Implements OISimDevice

        ''' <summary>
        ''' The core is named "SubS_TDS.t66"; as with t64, the handlers below start receiving core
        ''' events only after this assignment runs.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New t66_PulseIndicator_In_SubS_TDS("SubS_TDS.t66", Me)

                'This sets the component SimCore property
                Dim CurrType As Type = Me.GetType
                Dim BaseTypeName = CurrType.BaseType
                While BaseTypeName IsNot Nothing
                    Dim PInfo = BaseTypeName.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase _
                                                Or System.Reflection.BindingFlags.Instance _
                                                Or System.Reflection.BindingFlags.Public _
                                                Or System.Reflection.BindingFlags.NonPublic)
                    If PInfo IsNot Nothing Then PInfo.SetValue(Me, SimCore, Nothing)
                    BaseTypeName = BaseTypeName.BaseType
                End While
                inp = SimCore.GetInPorts("inp")
            End If
            Return SimCore
        End Function

        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String = "t66:PulseIndicator" Implements OISimDevice.SySimTooltip

        Protected WithEvents SimCore As OSimDeviceCore

        Private LastScanTime As TimeSpan

        ''' <summary>
        ''' Queues one step per advance with a default Duration, the same way t64 does.
        ''' </summary>
        Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
            Dim dur As New Duration
            SMQueueStep(Tm, dur)
        End Sub

        Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            SMGInitialize(False)
        End Sub

        ''' <summary>
        ''' Paired with OnSimulationStart: SMGTerminate here closes what SMGInitialize opened at the
        ''' start of the run.
        ''' </summary>
        Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            SMGTerminate()
        End Sub

    End Class
#End Region

#Region "t70_InP_PulseButton in SubS_TDS"
    ''' <summary>
    ''' Button core that binds to cores named "SubS_TDS.S1" rather than F13. t70, t72, t73 and t74
    ''' all target S1, each under a different input name.
    ''' </summary>
    Public Class t70_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim CoreObj As OSimDeviceCore = Nothing

            UnBind()
            'outp
            For Each CoreObj In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1")
                ' Attaches to "t70in_FC" on each S1 core; with no S1 core registered, no binding
                ' is made.
                BindPort(CoreObj, "outp", "t70in_FC", ErrList)
            Next
        End Sub
        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As t70)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' D must be a t70 at run time for the port's owner conversion to succeed.
        ''' </summary>
        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            SetStudioId("c219995c-5208-498f-becc-8824f5fa13ec")
            Dim P As Object = New OutputPort_outp("outp", Me, D)
            P.SetStudioId("e652bc33-aeb8-47dc-9353-93cf241e5cc9")
        End Sub
    End Class

    <ToolboxItem(True)>
    Public Class t70
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements OISimDevice
        ''' <summary>
        ''' Lazily creates the core named "SubS_TDS.t70" and shares it with base-type SimCore
        ''' properties before reading outp.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New t70_PulseButton_In_SubS_TDS("SubS_TDS.t70", Me)

                'This sets the component SimCore property
                Dim CurrType As Type = Me.GetType
                Dim BaseTypeName = CurrType.BaseType
                While BaseTypeName IsNot Nothing
                    Dim PInfo = BaseTypeName.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase _
                                                Or System.Reflection.BindingFlags.Instance _
                                                Or System.Reflection.BindingFlags.Public _
                                                Or System.Reflection.BindingFlags.NonPublic)
                    If PInfo IsNot Nothing Then PInfo.SetValue(Me, SimCore, Nothing)
                    BaseTypeName = BaseTypeName.BaseType
                End While
                outp = SimCore.GetOutPorts("outp")
            End If
            Return SimCore
        End Function

        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String = "t70:PulseButton" Implements OISimDevice.SySimTooltip

        Protected WithEvents SimCore As OSimDeviceCore

        Private LastScanTime As TimeSpan

    End Class
#End Region

#Region "t72_InP_PulseButton in SubS_TDS"
    ''' <summary>
    ''' Second of the S1-bound button cores; its input name on S1 is "t72in_Update_Filling_Level".
    ''' </summary>
    Public Class t72_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim CoreObj As OSimDeviceCore = Nothing

            UnBind()
            'outp
            For Each CoreObj In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1")
                ' Targets the same S1 cores as t70 but a different input, so the two buttons stay
                ' distinguishable at the receiver.
                BindPort(CoreObj, "outp", "t72in_Update_Filling_Level", ErrList)
            Next
        End Sub
        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As t72)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' D must be a t72 at run time for the port's owner conversion to succeed.
        ''' </summary>
        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            SetStudioId("1229fe77-c987-4689-9629-80607ad7f758")
            Dim P As Object = New OutputPort_outp("outp", Me, D)
            P.SetStudioId("fc569181-3dba-445f-be03-742fe8f40f8a")
        End Sub
    End Class

    <ToolboxItem(True)>
    Public Class t72
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements OISimDevice
        ''' <summary>
        ''' Core name "SubS_TDS.t72"; the name passed here is independent of the S1 name this core
        ''' binds to.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New t72_PulseButton_In_SubS_TDS("SubS_TDS.t72", Me)

                'This sets the component SimCore property
                Dim CurrType As Type = Me.GetType
                Dim BaseTypeName = CurrType.BaseType
                While BaseTypeName IsNot Nothing
                    Dim PInfo = BaseTypeName.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase _
                                                Or System.Reflection.BindingFlags.Instance _
                                                Or System.Reflection.BindingFlags.Public _
                                                Or System.Reflection.BindingFlags.NonPublic)
                    If PInfo IsNot Nothing Then PInfo.SetValue(Me, SimCore, Nothing)
                    BaseTypeName = BaseTypeName.BaseType
                End While
                outp = SimCore.GetOutPorts("outp")
            End If
            Return SimCore
        End Function

        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String = "t72:PulseButton" Implements OISimDevice.SySimTooltip

        Protected WithEvents SimCore As OSimDeviceCore

        Private LastScanTime As TimeSpan

    End Class
#End Region

#Region "t73_InP_PulseButton in SubS_TDS"
    ''' <summary>
    ''' S1-bound button core whose binding target is "t73in_Cancel".
    ''' </summary>
    Public Class t73_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim CoreObj As OSimDeviceCore = Nothing

            UnBind()
            'outp
            For Each CoreObj In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1")
                BindPort(CoreObj, "outp", "t73in_Cancel", ErrList)
            Next
        End Sub
        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As t73)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' D must be a t73 at run time for the port's owner conversion to succeed.
        ''' </summary>
        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            SetStudioId("62eb193a-4117-4dca-a86d-64002997cd59")
            Dim P As Object = New OutputPort_outp("outp", Me, D)
            P.SetStudioId("a15e5a1a-2320-426d-9b23-d8a6cf367ef1")
        End Sub
    End Class

    <ToolboxItem(True)>
    Public Class t73
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements OISimDevice
        ''' <summary>
        ''' Lazily creates the core named "SubS_TDS.t73"; repeat calls return the cached instance.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New t73_PulseButton_In_SubS_TDS("SubS_TDS.t73", Me)

                'This sets the component SimCore property
                Dim CurrType As Type = Me.GetType
                Dim BaseTypeName = CurrType.BaseType
                While BaseTypeName IsNot Nothing
                    Dim PInfo = BaseTypeName.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase _
                                                Or System.Reflection.BindingFlags.Instance _
                                                Or System.Reflection.BindingFlags.Public _
                                                Or System.Reflection.BindingFlags.NonPublic)
                    If PInfo IsNot Nothing Then PInfo.SetValue(Me, SimCore, Nothing)
                    BaseTypeName = BaseTypeName.BaseType
                End While
                outp = SimCore.GetOutPorts("outp")
            End If
            Return SimCore
        End Function

        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String = "t73:PulseButton" Implements OISimDevice.SySimTooltip

        Protected WithEvents SimCore As OSimDeviceCore

        Private LastScanTime As TimeSpan

    End Class
#End Region

#Region "t74_InP_PulseButton in SubS_TDS"
    ''' <summary>
    ''' Last S1-bound button core; its binding target is "t74in_DRFC".
    ''' </summary>
    Public Class t74_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim CoreObj As OSimDeviceCore = Nothing

            UnBind()
            'outp
            For Each CoreObj In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1")
                BindPort(CoreObj, "outp", "t74in_DRFC", ErrList)
            Next
        End Sub
        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As t74)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' D must be a t74 at run time for the port's owner conversion to succeed.
        ''' </summary>
        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            SetStudioId("d413bedf-02c7-4ec5-875c-f0928b315d19")
            Dim P As Object = New OutputPort_outp("outp", Me, D)
            P.SetStudioId("7e4cdc57-2e8a-4259-9273-ca7bf4f3d2d9")
        End Sub
    End Class

    <ToolboxItem(True)>
    Public Class t74
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements OISimDevice
        ''' <summary>
        ''' Lazily creates the core named "SubS_TDS.t74", then stores the "outp" port created by the
        ''' core constructor into the control.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New t74_PulseButton_In_SubS_TDS("SubS_TDS.t74", Me)

                'This sets the component SimCore property
                Dim CurrType As Type = Me.GetType
                Dim BaseTypeName = CurrType.BaseType
                While BaseTypeName IsNot Nothing
                    Dim PInfo = BaseTypeName.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase _
                                                Or System.Reflection.BindingFlags.Instance _
                                                Or System.Reflection.BindingFlags.Public _
                                                Or System.Reflection.BindingFlags.NonPublic)
                    If PInfo IsNot Nothing Then PInfo.SetValue(Me, SimCore, Nothing)
                    BaseTypeName = BaseTypeName.BaseType
                End While
                outp = SimCore.GetOutPorts("outp")
            End If
            Return SimCore
        End Function

        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String = "t74:PulseButton" Implements OISimDevice.SySimTooltip

        Protected WithEvents SimCore As OSimDeviceCore

        Private LastScanTime As TimeSpan

    End Class
#End Region

End Namespace
