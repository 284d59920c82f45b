' Connects a set of designer controls to a simulation framework, pairing each control with a
' device core that owns its named ports. A control creates its core lazily in GetSimCore, copies
' it into any base-type property called SimCore, and caches its port handles by name. When the
' framework calls Bind on a core, the core first clears its old links, then joins its "outp" port
' to a named input on every core registered as "GenericAdjacentSystem.Adj_Prim". Help1 also hands
' the simulation start, advance and end events to inherited state-machine methods. A control's
' port fields stay unset until GetSimCore has run.
Imports EULYNX_Profile
Imports SySimFWK
Imports System.ComponentModel
Imports System.Reflection
Imports EULYNX_Profile.Data_Types
Imports SchmittTrigger
Imports SMSupport


Namespace GenericAdjacentSystemPackage

#Region "Helper"
    ''' <summary>
    ''' Control that takes part in the simulation as an adjacent helper block; unlike the other
    ''' controls here, it reacts to the simulation lifecycle.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class Help1
        Inherits Hilfsblock_Adjacent
        Implements OISimDevice
        ''' <summary>
        ''' Declared WithEvents so the Handles clauses below attach once GetSimCore assigns it;
        ''' until then no lifecycle handler runs.
        ''' </summary>
        Protected WithEvents SimCore As OSimDeviceCore
        Public Sub New()
            SySimTooltip = "Help1:Hilfsblock_Adjacent"
        End Sub
        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String
        Dim LastScanTime As TimeSpan

        ''' <summary>
        ''' Builds the core only on the first call and returns the cached one after that, so the
        ''' reflection walk and port setup each happen once per control.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Help1_Hilfsblock_Adjacent_In_GenericAdjacentSystem("GenericAdjacentSystem.Help1", Me)
                ' The walk starts at the base type, because this class keeps its core in a field,
                ' not a property, and GetProperty looks only for properties.
                Dim CurrentType = Me.GetType.BaseType
                Do Until CurrentType Is Nothing
                    ' IgnoreCase together with Public and NonPublic means a base property named
                    ' SimCore with any casing or visibility is found and given this same core.
                    Dim SimCoreProperty = CurrentType.GetProperty("SimCore", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                    If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                    ' The loop ends after System.Object, whose BaseType is Nothing.
                    CurrentType = CurrentType.BaseType
                Loop
                ' The name must match the port name the core registered; port lookups here are by
                ' string only.
                p1inout = SimCore.GetInOutPorts("p1inout")
                ' Lists the signal ids this port will take as input; p1inout and p2inout each have
                ' one id of their own and share the other three.
                p1inout.AddAllowedInputSignal("a91c4d72-3495-4cea-9e79-a786b3d89c76")
                p1inout.AddAllowedInputSignal("7975140f-f420-445d-b3c4-e0d96a9bc2ad")
                p1inout.AddAllowedInputSignal("019db850-1233-47c6-83b5-f164bf0bad3e")
                p1inout.AddAllowedInputSignal("41d4ef83-fbf3-4eac-a2f8-cdcbebbaef70")
                p2inout = SimCore.GetInOutPorts("p2inout")
                p2inout.AddAllowedInputSignal("2c198fec-78ce-482b-86aa-173a159bf51f")
                p2inout.AddAllowedInputSignal("7975140f-f420-445d-b3c4-e0d96a9bc2ad")
                p2inout.AddAllowedInputSignal("019db850-1233-47c6-83b5-f164bf0bad3e")
                p2inout.AddAllowedInputSignal("41d4ef83-fbf3-4eac-a2f8-cdcbebbaef70")
                ' The two status-report inputs are plain in-ports fetched by name, with no
                ' allowed-signal list.
                T1in_Sec_Status_Report_Completed = SimCore.GetInPorts("T1in_Sec_Status_Report_Completed")
                T2in_Prim_Status_Report_Completed = SimCore.GetInPorts("T2in_Prim_Status_Report_Completed")
            End If

            Return SimCore
        End Function

#Region "Port- and Device Control"

        ''' <summary>
        ''' Each time the framework advances the clock, one step is queued at time Tm with a newly
        ''' created Duration.
        ''' </summary>
        Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
            SMQueueStep(Tm, New Duration())
        End Sub

        ''' <summary>
        ''' Runs the inherited SMGInitialize with False each time a simulation starts.
        ''' </summary>
        Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            SMGInitialize(False)
        End Sub
        ''' <summary>
        ''' Runs the inherited SMGTerminate once the simulation ends.
        ''' </summary>
        Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            SMGTerminate()
        End Sub
#End Region
    End Class
#End Region
#Region "SCI_Prim_D2X"
    ''' <summary>
    ''' Device core for SCI_Prim_D2X; it publishes the box's integer as the port "outp".
    ''' </summary>
    Public Class SCI_Prim_D2X_InputIntegerBox_In_GenericAdjacentSystem
        Inherits OSimDeviceCore
        Public Sub New(N As String, D As Controls.InputIntegerBox.InputIntegerBox)
            MyBase.New(D, N)
            ' Fixed studio id that identifies this core to the framework.
            SetStudioId("b63a9e55-325e-43b1-9a00-fb7c4626efa6")
            ' P is typed Object, so the SetStudioId call below is resolved at run time. The port
            ' is not kept here; the control fetches it later by the name "outp".
            Dim P As Object = New OutputPort_outp("outp", Me, D)
            P.SetStudioId("8515771a-4f47-4a13-8ae1-8dea53fe6d9b")
        End Sub

        ''' <summary>
        ''' UnBind runs first, so calling Bind again replaces the earlier links instead of adding to
        ''' them.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim DestCore As OSimDeviceCore = Nothing
            UnBind()
            ' Every core with this exact name gets a link; if none is registered the port stays
            ' unlinked, and if there are several they all receive the value.
            For Each DestCore In GetSimMaster().GetAllSimCoreNamed("GenericAdjacentSystem.Adj_Prim")
                ' Links the local "outp" to the destination port "D2in_Con_tmax_PDI_Connection";
                ' binding problems go into ErrList.
                BindPort(DestCore, "outp", "D2in_Con_tmax_PDI_Connection", ErrList)
            Next
        End Sub

        ''' <summary>
        ''' Integer-typed output. PortOwner is typed as SCI_Prim_D2X while the core is given an
        ''' InputIntegerBox, so the control handed to the core must really be an SCI_Prim_D2X;
        ''' GetSimCore meets this by passing Me.
        ''' </summary>
        Public Class OutputPort_outp
            Inherits OOutputPort(Of Integer)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As SCI_Prim_D2X)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class
    End Class
    ''' <summary>
    ''' Integer input box whose value is sent through the simulation to Adj_Prim.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class SCI_Prim_D2X
        Inherits Controls.InputIntegerBox.InputIntegerBox
        Implements OISimDevice
        Protected WithEvents SimCore As OSimDeviceCore
        Public Sub New()
            SySimTooltip = "SCI_Prim_D2X:InputIntegerBox"
        End Sub
        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String
        Dim LastScanTime As TimeSpan
        ''' <summary>
        ''' Same lazy setup as Help1, except that only the single output port is cached afterwards.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New SCI_Prim_D2X_InputIntegerBox_In_GenericAdjacentSystem("GenericAdjacentSystem.SCI_Prim_D2X", Me)
                Dim CurrentType = Me.GetType.BaseType
                Do Until CurrentType Is Nothing
                    Dim SimCoreProperty = CurrentType.GetProperty("SimCore", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                    If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                    CurrentType = CurrentType.BaseType
                Loop
                ' Caches the port made in the core's constructor, fetched by the same name "outp".
                outp = SimCore.GetOutPorts("outp")
            End If
            Return SimCore
        End Function
#Region "Port- and Device Control"

#End Region

    End Class
#End Region
#Region "SCI_Prim_D3X"
    ''' <summary>
    ''' Device core for SCI_Prim_D3X; it sends the box's text as a String on "outp".
    ''' </summary>
    Public Class SCI_Prim_D3X_InputTextBox_In_GenericAdjacentSystem
        Inherits OSimDeviceCore
        Public Sub New(N As String, D As Controls.InputTextBox.InputTextBox)
            MyBase.New(D, N)
            SetStudioId("0d175bb0-68c0-428a-9818-d5a68e01bfa8")
            Dim P As Object = New OutputPort_outp("outp", Me, D)
            P.SetStudioId("36fd37bf-80cf-40d2-a51f-3a37ac6f9329")
        End Sub

        ''' <summary>
        ''' Clears old links, then connects "outp" to "D3in_Con_PDI_Version" on every core named
        ''' Adj_Prim.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim DestCore As OSimDeviceCore = Nothing
            UnBind()
            For Each DestCore In GetSimMaster().GetAllSimCoreNamed("GenericAdjacentSystem.Adj_Prim")
                BindPort(DestCore, "outp", "D3in_Con_PDI_Version", ErrList)
            Next
        End Sub

        ''' <summary>
        ''' String-typed output whose owner must be an SCI_Prim_D3X, for the same reason given for
        ''' the D2X port.
        ''' </summary>
        Public Class OutputPort_outp
            Inherits OOutputPort(Of String)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As SCI_Prim_D3X)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class
    End Class
    ''' <summary>
    ''' Text input box whose content goes to the Adj_Prim cores.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class SCI_Prim_D3X
        Inherits Controls.InputTextBox.InputTextBox
        Implements OISimDevice
        Protected WithEvents SimCore As OSimDeviceCore
        Public Sub New()
            SySimTooltip = "SCI_Prim_D3X:InputTextBox"
        End Sub
        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String
        Dim LastScanTime As TimeSpan
        ''' <summary>
        ''' Creates and registers the core on first use, gives it to any base SimCore property, then
        ''' caches "outp".
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New SCI_Prim_D3X_InputTextBox_In_GenericAdjacentSystem("GenericAdjacentSystem.SCI_Prim_D3X", Me)
                Dim CurrentType = Me.GetType.BaseType
                Do Until CurrentType Is Nothing
                    Dim SimCoreProperty = CurrentType.GetProperty("SimCore", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                    If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                    CurrentType = CurrentType.BaseType
                Loop
                outp = SimCore.GetOutPorts("outp")
            End If
            Return SimCore
        End Function
#Region "Port- and Device Control"

#End Region

    End Class
#End Region
#Region "SCI_Prim_D4X"
    ''' <summary>
    ''' Device core for SCI_Prim_D4X; like D3X it sends a String, but to a different destination
    ''' port.
    ''' </summary>
    Public Class SCI_Prim_D4X_InputTextBox_In_GenericAdjacentSystem
        Inherits OSimDeviceCore
        Public Sub New(N As String, D As Controls.InputTextBox.InputTextBox)
            MyBase.New(D, N)
            SetStudioId("c20bf89f-58b4-4d2c-a354-6770f2bbde14")
            Dim P As Object = New OutputPort_outp("outp", Me, D)
            P.SetStudioId("a89e70c3-641b-488c-bfa4-7d24bf0769b2")
        End Sub

        ''' <summary>
        ''' Rebinds "outp" to "D4in_Con_Checksum_Data" on each Adj_Prim core after clearing earlier
        ''' links.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim DestCore As OSimDeviceCore = Nothing
            UnBind()
            For Each DestCore In GetSimMaster().GetAllSimCoreNamed("GenericAdjacentSystem.Adj_Prim")
                BindPort(DestCore, "outp", "D4in_Con_Checksum_Data", ErrList)
            Next
        End Sub

        ''' <summary>
        ''' String output whose owner must be an SCI_Prim_D4X.
        ''' </summary>
        Public Class OutputPort_outp
            Inherits OOutputPort(Of String)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As SCI_Prim_D4X)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class
    End Class
    ''' <summary>
    ''' Text input box whose value is sent as checksum data to Adj_Prim.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class SCI_Prim_D4X
        Inherits Controls.InputTextBox.InputTextBox
        Implements OISimDevice
        Protected WithEvents SimCore As OSimDeviceCore
        Public Sub New()
            SySimTooltip = "SCI_Prim_D4X:InputTextBox"
        End Sub
        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String
        Dim LastScanTime As TimeSpan
        ''' <summary>
        ''' Lazy, run-once core creation, the same as the other controls; the port handle is valid
        ''' only after this call.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New SCI_Prim_D4X_InputTextBox_In_GenericAdjacentSystem("GenericAdjacentSystem.SCI_Prim_D4X", Me)
                Dim CurrentType = Me.GetType.BaseType
                Do Until CurrentType Is Nothing
                    Dim SimCoreProperty = CurrentType.GetProperty("SimCore", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                    If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                    CurrentType = CurrentType.BaseType
                Loop
                outp = SimCore.GetOutPorts("outp")
            End If
            Return SimCore
        End Function
#Region "Port- and Device Control"

#End Region

    End Class
#End Region
#Region "SCI_Prim_D50X"
    ''' <summary>
    ''' Device core for SCI_Prim_D50X. It is the only core here with an input port and no output.
    ''' </summary>
    Public Class SCI_Prim_D50X_OutputTextBox_In_GenericAdjacentSystem
        Inherits OSimDeviceCore
        Public Sub New(N As String, D As Controls.OutputTextBox.OutputTextBox)
            MyBase.New(D, N)
            SetStudioId("855e762f-f472-40da-b6be-166f3ba0d904")
            Dim P As Object = New InputPort_inp("inp", Me, D)
            P.SetStudioId("e08c3814-a52d-4c3d-807c-e135c03a1c9e")
        End Sub

        ''' <summary>
        ''' Only clears links and makes none. Any value reaching "inp" comes from links that other
        ''' cores create in their own Bind.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            UnBind()
        End Sub

        ''' <summary>
        ''' String-typed input; its owner must be an SCI_Prim_D50X.
        ''' </summary>
        Public Class InputPort_inp
            Inherits OInputPort(Of String)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As SCI_Prim_D50X)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class
    End Class
    ''' <summary>
    ''' Output text box that shows a String received through the simulation.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class SCI_Prim_D50X
        Inherits Controls.OutputTextBox.OutputTextBox
        Implements OISimDevice
        Protected WithEvents SimCore As OSimDeviceCore
        Public Sub New()
            SySimTooltip = "SCI_Prim_D50X:OutputTextBox"
        End Sub
        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String
        Dim LastScanTime As TimeSpan
        ''' <summary>
        ''' Creates the core once, gives it to any base SimCore property, then caches the input
        ''' port.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New SCI_Prim_D50X_OutputTextBox_In_GenericAdjacentSystem("GenericAdjacentSystem.SCI_Prim_D50X", Me)
                Dim CurrentType = Me.GetType.BaseType
                Do Until CurrentType Is Nothing
                    Dim SimCoreProperty = CurrentType.GetProperty("SimCore", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                    If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                    CurrentType = CurrentType.BaseType
                Loop
                ' Fetched with GetInPorts, not GetOutPorts, because this core registered "inp" as
                ' an input.
                inp = SimCore.GetInPorts("inp")
            End If
            Return SimCore
        End Function
#Region "Port- and Device Control"

#End Region

    End Class
#End Region
#Region "SCI_Prim_T20X"
    ''' <summary>
    ''' Device core for SCI_Prim_T20X; a button press is sent as a PulsedOut value, not a lasting
    ''' state.
    ''' </summary>
    Public Class SCI_Prim_T20X_PulseButton_In_GenericAdjacentSystem
        Inherits OSimDeviceCore
        Public Sub New(N As String, D As Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            SetStudioId("c48b75e1-4258-4502-a200-17d671165009")
            Dim P As Object = New OutputPort_outp("outp", Me, D)
            P.SetStudioId("2a729850-4b8b-48f5-ae08-51a4dcaca3d4")
        End Sub

        ''' <summary>
        ''' Clears old links, then sends the pulse to "T20in_Protocol_Error" on every Adj_Prim core.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim DestCore As OSimDeviceCore = Nothing
            UnBind()
            For Each DestCore In GetSimMaster().GetAllSimCoreNamed("GenericAdjacentSystem.Adj_Prim")
                BindPort(DestCore, "outp", "T20in_Protocol_Error", ErrList)
            Next
        End Sub

        ''' <summary>
        ''' PulsedOut-typed output; its owner must be an SCI_Prim_T20X.
        ''' </summary>
        Public Class OutputPort_outp
            Inherits OOutputPort(Of PulsedOut)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As SCI_Prim_T20X)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class
    End Class
    ''' <summary>
    ''' Push button that sends a single pulse through the simulation.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class SCI_Prim_T20X
        Inherits Controls.PulseButton.PulseButton
        Implements OISimDevice
        Protected WithEvents SimCore As OSimDeviceCore
        Public Sub New()
            SySimTooltip = "SCI_Prim_T20X:PulseButton"
        End Sub
        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String
        Dim LastScanTime As TimeSpan
        ''' <summary>
        ''' Same run-once core setup; "outp" can be used only after the first call.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New SCI_Prim_T20X_PulseButton_In_GenericAdjacentSystem("GenericAdjacentSystem.SCI_Prim_T20X", Me)
                Dim CurrentType = Me.GetType.BaseType
                Do Until CurrentType Is Nothing
                    Dim SimCoreProperty = CurrentType.GetProperty("SimCore", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                    If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                    CurrentType = CurrentType.BaseType
                Loop
                outp = SimCore.GetOutPorts("outp")
            End If
            Return SimCore
        End Function
#Region "Port- and Device Control"

#End Region

    End Class
#End Region
#Region "SCI_Prim_T21X"

    ''' <summary>
    ''' Device core for SCI_Prim_T21X; it sends a pulse like T20X, but to another destination.
    ''' </summary>
    Public Class SCI_Prim_T21X_PulseButton_In_GenericAdjacentSystem
        Inherits OSimDeviceCore
        Public Sub New(N As String, D As Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            SetStudioId("057115e4-fc81-4c05-8488-064516549b6b")
            Dim P As Object = New OutputPort_outp("outp", Me, D)
            P.SetStudioId("c55611d6-b2ec-40bd-8d02-7f6c5b294381")
        End Sub

        ''' <summary>
        ''' Rebinds "outp" to "T21in_Formal_Telegram_Error" on all cores named Adj_Prim.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim DestCore As OSimDeviceCore = Nothing
            UnBind()
            For Each DestCore In GetSimMaster().GetAllSimCoreNamed("GenericAdjacentSystem.Adj_Prim")
                BindPort(DestCore, "outp", "T21in_Formal_Telegram_Error", ErrList)
            Next
        End Sub

        ''' <summary>
        ''' PulsedOut output whose owner must be an SCI_Prim_T21X.
        ''' </summary>
        Public Class OutputPort_outp
            Inherits OOutputPort(Of PulsedOut)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As SCI_Prim_T21X)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class
    End Class
    ''' <summary>
    ''' Push button that sends a single pulse to Adj_Prim.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class SCI_Prim_T21X
        Inherits Controls.PulseButton.PulseButton
        Implements OISimDevice
        Protected WithEvents SimCore As OSimDeviceCore
        Public Sub New()
            SySimTooltip = "SCI_Prim_T21X:PulseButton"
        End Sub
        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String
        Dim LastScanTime As TimeSpan
        ''' <summary>
        ''' Builds and caches the core once, then caches its output port by name.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New SCI_Prim_T21X_PulseButton_In_GenericAdjacentSystem("GenericAdjacentSystem.SCI_Prim_T21X", Me)
                Dim CurrentType = Me.GetType.BaseType
                Do Until CurrentType Is Nothing
                    Dim SimCoreProperty = CurrentType.GetProperty("SimCore", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                    If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                    CurrentType = CurrentType.BaseType
                Loop
                outp = SimCore.GetOutPorts("outp")
            End If
            Return SimCore
        End Function
#Region "Port- and Device Control"

#End Region

    End Class
#End Region
#Region "SCI_Prim_T22X"
    ''' <summary>
    ''' Device core for SCI_Prim_T22X; another pulse source that goes to Adj_Prim.
    ''' </summary>
    Public Class SCI_Prim_T22X_PulseButton_In_GenericAdjacentSystem
        Inherits OSimDeviceCore
        Public Sub New(N As String, D As Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            SetStudioId("9e110574-3470-48dd-84f5-c9855f767b7c")
            Dim P As Object = New OutputPort_outp("outp", Me, D)
            P.SetStudioId("dd5c388e-5732-498b-afbd-4636ec735eae")
        End Sub

        ''' <summary>
        ''' Clears earlier links, then connects "outp" to "T22in_Content_Telegram_Error" on every
        ''' Adj_Prim core.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim DestCore As OSimDeviceCore = Nothing
            UnBind()
            For Each DestCore In GetSimMaster().GetAllSimCoreNamed("GenericAdjacentSystem.Adj_Prim")
                BindPort(DestCore, "outp", "T22in_Content_Telegram_Error", ErrList)
            Next
        End Sub

        ''' <summary>
        ''' PulsedOut output whose owner must be an SCI_Prim_T22X.
        ''' </summary>
        Public Class OutputPort_outp
            Inherits OOutputPort(Of PulsedOut)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As SCI_Prim_T22X)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class
    End Class
#End Region

End Namespace
