' Connects designer controls built on F_Control_Non4W_PM to the SySimFWK simulation, each control
' pairing with an OSimDeviceCore subclass. On first use a control builds its core, hands that core
' to every ancestor that exposes a SimCore property, and caches its named input and output ports
' in fields. The core's events then drive the control's state machine: start initializes it, each
' time advance queues one step, and end terminates it. The core classes create the String and
' Boolean ports by name, and in Bind they link three Boolean outputs to the "inp" port of every
' core registered under a given qualified name. The same port name strings must agree across the
' core constructor, GetSimCore and Bind.
Imports SMSupport
Imports SySimFWK
Imports System.Drawing.Text
Imports System.ComponentModel

<ToolboxItem(True)> _
Partial Public Class Block_2_2_PM_1n_Crucial
    Inherits Simulation_Package.F_Control_Non4W_PM
    Implements OISimDevice

    ''' <summary>
    ''' Because it is declared WithEvents, assigning it in GetSimCore is what hooks up the three
    ''' Handles methods below; until GetSimCore has run, no simulation event reaches this control.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore
    ''' <summary>
    ''' Designer-visible text grouped under the SySim category; the default joins this class name
    ''' and its base class name with a colon.
    ''' </summary>
    <Category("SySim")> _
    <Description("Control Tooltip")> _
    Public Property SySimTooltip As String = _
    "Block_2_2_PM_1n_Crucial:F_Control_Non4W_PM"
#Region "Custom_Code_1"

#End Region
    Dim LastScanTime As TimeSpan

    ''' <summary>
    ''' Returns the one core for this control and builds it only on the first call, so later calls
    ''' skip the reflection walk and the port lookups and return the cached instance.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The qualified name given here is the key other cores pass to GetAllSimCoreNamed in
            ' their Bind, so changing it silently drops links that target this device.
            SimCore = New _
        Block_2_2_PM_1n_Crucial_F_Control_Non4W_PM_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Block_2_2_PM_1n_Crucial", Me)
            Dim ThisType As Type = Me.GetType()

            ' The walk starts at the base type and climbs until BaseType is Nothing past Object,
            ' so every ancestor exposing a SimCore property ends up holding this same core.
            Dim CurrentType = ThisType.BaseType

            While CurrentType IsNot Nothing
                ' Public and NonPublic together with IgnoreCase match any instance property
                ' spelled SimCore in any casing. Without DeclaredOnly, an inherited property is
                ' found again at higher levels and is simply set again. Two case-variant matches
                ' on one level make GetProperty throw AmbiguousMatchException.
                Dim SimCoreProperty = CurrentType.GetProperty("SimCore",
                    System.Reflection.BindingFlags.IgnoreCase Or
                    System.Reflection.BindingFlags.NonPublic Or
                                  System.Reflection.BindingFlags.Public Or
                                  System.Reflection.BindingFlags.Instance)
                ' Levels with no such property are skipped, so the walk never fails for lack of
                ' one.
                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            End While

            ' Each field is filled by a name lookup on the core, inputs through GetInPorts and
            ' outputs through GetOutPorts. Every string must equal the name the core constructor
            ' gave that port.
            d12in_Required_PM_Position =
            SimCore.GetInPorts("d12in_Required_PM_Position")
            d34out_Drive_Stop =
            SimCore.GetOutPorts("d34out_Drive_Stop")
            D35in_PM_Position =
            SimCore.GetInPorts("D35in_PM_Position")
            D36in_Con_Drive_Capability =
            SimCore.GetInPorts("D36in_Con_Drive_Capability")
            D37in_Con_Common_Drive =
            SimCore.GetInPorts("D37in_Con_Common_Drive")
            D38out_Move_Right =
            SimCore.GetOutPorts("D38out_Move_Right")
            D39out_Move_Left =
            SimCore.GetOutPorts("D39out_Move_Left")
            D40in_Con_Active =
            SimCore.GetInPorts("D40in_Con_Active")
            d51in_EST_EfeS_State =
            SimCore.GetInPorts("d51in_EST_EfeS_State")
#Region "Custom_Code_2"

#End Region
        End If
        Return SimCore
    End Function

    ''' <summary>
    ''' Runs on each simulation time advance and queues one state machine step for time Tm. A
    ''' freshly constructed Duration is passed each time, so no duration object is reused between
    ''' steps.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim Dur As New Duration
        SMQueueStep(Tm, Dur)
    End Sub
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        ' Initializes the state machine with False at the start of the run; custom start code in
        ' the region below runs after this call.
        SMGInitialize(False)
#Region "Custom_Code_3"

#End Region
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
#Region "Custom_Code_8"

#End Region
        ' Termination comes last, after any custom end code placed in the region above it.
        SMGTerminate()
    End Sub

End Class

''' <summary>
''' Device core for Block_2_3_PM_2_Non_Crucial, created by that control's GetSimCore. It owns the
''' control's nine typed ports and, in Bind, links its three Boolean outputs to downstream cores.
''' </summary>
Public Class Block_2_3_PM_2_Non_Crucial_F_Control_Non4W_PM_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

#Region "Custom_Code_4"

#End Region

    ''' <summary>
    ''' Each nested port class fixes the value type of one signal through its generic argument
    ''' (String or Boolean) and passes its name, core and owning control to the base constructor.
    ''' </summary>
    Public Class InputPort_d12in_Required_PM_Position
        Inherits OInputPort(Of String)

        ''' <summary>
        ''' PortOwner is typed as the concrete control, while the core constructor passes its
        ''' F_Control_Non4W_PM argument here, so that argument must really be a
        ''' Block_2_3_PM_2_Non_Crucial at run time.
        ''' </summary>
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner _
                   As Block_2_3_PM_2_Non_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub

#Region "Custom_Code_9"

#End Region
    End Class

    ''' <summary>
    ''' Boolean output that Bind links to the inp port of every core named
    ''' SubS_P_SR_Non_4W_IF_2.Stop_PM2.
    ''' </summary>
    Public Class OutputPort_d34out_Drive_Stop
        Inherits OOutputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner _
                   As Block_2_3_PM_2_Non_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub

#Region "Custom_Code_10"

#End Region
    End Class

    Public Class InputPort_D35in_PM_Position
        Inherits OInputPort(Of String)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner _
                   As Block_2_3_PM_2_Non_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub

#Region "Custom_Code_11"

#End Region
    End Class

    Public Class InputPort_D36in_Con_Drive_Capability
        Inherits OInputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner _
                   As Block_2_3_PM_2_Non_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub

#Region "Custom_Code_12"

#End Region
    End Class

    Public Class InputPort_D37in_Con_Common_Drive
        Inherits OInputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner _
                   As Block_2_3_PM_2_Non_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub

#Region "Custom_Code_13"

#End Region
    End Class

    ''' <summary>
    ''' Linked in Bind to every core named Out_Bl2_3_d22.
    ''' </summary>
    Public Class OutputPort_D38out_Move_Right
        Inherits OOutputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner _
                   As Block_2_3_PM_2_Non_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub

#Region "Custom_Code_14"

#End Region
    End Class

    ''' <summary>
    ''' Linked in Bind to every core named Out_Bl2_3_d21.
    ''' </summary>
    Public Class OutputPort_D39out_Move_Left
        Inherits OOutputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner _
                   As Block_2_3_PM_2_Non_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub

#Region "Custom_Code_15"

#End Region
    End Class

    Public Class InputPort_D40in_Con_Active
        Inherits OInputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner _
                   As Block_2_3_PM_2_Non_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub

#Region "Custom_Code_16"

#End Region
    End Class

    Public Class InputPort_d51in_EST_EfeS_State
        Inherits OInputPort(Of String)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner _
                   As Block_2_3_PM_2_Non_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub

#Region "Custom_Code_17"

#End Region
    End Class

    ''' <summary>
    ''' Rebuilds this core's outgoing links. UnBind runs before any BindPort call, then each of the
    ''' three outputs is bound in turn to the inp port of the cores found under its target name.
    ''' Only output ports are bound here; the six inputs get no link from this method.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim SimC As OSimDeviceCore = Nothing
        UnBind()
        ' If no core carries this name, the loop body never runs and the output gets no link here;
        ' if several cores share the name, the output is bound to each of them.
        For Each DestCore In GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Stop_PM2")
            SimC = DestCore
            ' ErrList is passed through so that BindPort can record problems in the caller's list.
            BindPort(SimC, "d34out_Drive_Stop", "inp", ErrList)
        Next
        For Each DestCore In GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_Bl2_3_d22")
            SimC = DestCore
            BindPort(SimC, "D38out_Move_Right", "inp", ErrList)
        Next
        For Each DestCore In GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_Bl2_3_d21")
            SimC = DestCore
            BindPort(SimC, "D39out_Move_Left", "inp", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' Builds the core and its nine ports. D is the owning control, which its GetSimCore passes as
    ''' Me.
    ''' </summary>
    Public Sub New(N As String, D As Simulation_Package.F_Control_Non4W_PM)
        ' The base constructor takes the owner first and the name second, the reverse of this
        ' constructor's own parameter order.
        MyBase.New(D, N)
        ' Tags the core with a fixed identifier; each port created below gets its own distinct
        ' one.
        SetStudioId("daa7a148-c9d2-4e6a-9edf-709f6cd6b976")
        ' Each port is held only in a local variable but is given Me as its core. GetSimCore later
        ' finds it on the core by the name string used here, so that string must match exactly.
        Dim NewInputPort_d12in_Required_PM_Position As Object = New InputPort_d12in_Required_PM_Position("d12in_Required_PM_Position", Me, D)
                          NewInputPort_d12in_Required_PM_Position.SetStudioId("19e0420e-877f-4be1-a903-1896c7a5466c")
        Dim NewOutputPort_d34out_Drive_Stop As Object = New OutputPort_d34out_Drive_Stop("d34out_Drive_Stop", Me, D)
                          NewOutputPort_d34out_Drive_Stop.SetStudioId("dca89d5c-980b-4c03-b8a4-9d05cb9e015d")
        Dim NewInputPort_D35in_PM_Position As Object = New InputPort_D35in_PM_Position("D35in_PM_Position", Me, D)
                          NewInputPort_D35in_PM_Position.SetStudioId("ded62e65-8f54-4f9a-a123-82f157ef259c")
        Dim NewInputPort_D36in_Con_Drive_Capability As Object = New InputPort_D36in_Con_Drive_Capability("D36in_Con_Drive_Capability", Me, D)
                          NewInputPort_D36in_Con_Drive_Capability.SetStudioId("7dc949d3-7566-482c-926c-2ea5a0113d3c")
        Dim NewInputPort_D37in_Con_Common_Drive As Object = New InputPort_D37in_Con_Common_Drive("D37in_Con_Common_Drive", Me, D)
                          NewInputPort_D37in_Con_Common_Drive.SetStudioId("c9f7fc1b-5513-4728-8acc-ba64e5b82b7d")
        Dim NewOutputPort_D38out_Move_Right As Object = New OutputPort_D38out_Move_Right("D38out_Move_Right", Me, D)
                          NewOutputPort_D38out_Move_Right.SetStudioId("9cd599ae-a212-4b8c-95d1-22659b46d425")
        Dim NewOutputPort_D39out_Move_Left As Object = New OutputPort_D39out_Move_Left("D39out_Move_Left", Me, D)
                          NewOutputPort_D39out_Move_Left.SetStudioId("20594e64-4980-4d2a-9795-56fa2b2c0672")
        Dim NewInputPort_D40in_Con_Active As Object = New InputPort_D40in_Con_Active("D40in_Con_Active", Me, D)
                          NewInputPort_D40in_Con_Active.SetStudioId("c420bd07-5140-4ee7-9563-8faec4b7c0c1")
        Dim NewInputPort_d51in_EST_EfeS_State As Object = New InputPort_d51in_EST_EfeS_State("d51in_EST_EfeS_State", Me, D)
                          NewInputPort_d51in_EST_EfeS_State.SetStudioId("55712ba3-ffa0-49aa-ba7a-50cbe2de3d10")
    End Sub

End Class

<ToolboxItem(True)> _
Partial Public Class Block_2_3_PM_2_Non_Crucial
    Inherits Simulation_Package.F_Control_Non4W_PM
    Implements OISimDevice

    ''' <summary>
    ''' Same role as in Block_2_2_PM_1n_Crucial: assigning this WithEvents field inside GetSimCore
    ''' attaches the Handles methods below.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore
    <Category("SySim")> _
    <Description("Control Tooltip")> _
    Public Property SySimTooltip As String = _
    "Block_2_3_PM_2_Non_Crucial:F_Control_Non4W_PM"
#Region "Custom_Code_1"

#End Region
    Dim LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' Builds the core class declared above, with this control as its owner, under the name
            ' that Bind code elsewhere looks up.
            SimCore = New _
        Block_2_3_PM_2_Non_Crucial_F_Control_Non4W_PM_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Block_2_3_PM_2_Non_Crucial", Me)
            Dim ThisType As Type = Me.GetType()

            Dim CurrentType = ThisType.BaseType

            ' The same ancestor walk as above, so base types that read SimCore see this core and
            ' not Nothing.
            While CurrentType IsNot Nothing
                Dim SimCoreProperty = CurrentType.GetProperty("SimCore",
                    System.Reflection.BindingFlags.IgnoreCase Or
                    System.Reflection.BindingFlags.NonPublic Or
                                  System.Reflection.BindingFlags.Public Or
                                  System.Reflection.BindingFlags.Instance)
                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            End While

            ' The port names fetched here mirror the ones the Block_2_3 core constructor
            ' registers; a name missing there leaves the lookup with nothing to return.
            d12in_Required_PM_Position =
            SimCore.GetInPorts("d12in_Required_PM_Position")
            d34out_Drive_Stop =
            SimCore.GetOutPorts("d34out_Drive_Stop")
            D35in_PM_Position =
            SimCore.GetInPorts("D35in_PM_Position")
            D36in_Con_Drive_Capability =
            SimCore.GetInPorts("D36in_Con_Drive_Capability")
            D37in_Con_Common_Drive =
            SimCore.GetInPorts("D37in_Con_Common_Drive")
            D38out_Move_Right =
            SimCore.GetOutPorts("D38out_Move_Right")
            D39out_Move_Left =
            SimCore.GetOutPorts("D39out_Move_Left")
            D40in_Con_Active =
            SimCore.GetInPorts("D40in_Con_Active")
            d51in_EST_EfeS_State =
            SimCore.GetInPorts("d51in_EST_EfeS_State")
#Region "Custom_Code_2"

#End Region
        End If
        Return SimCore
    End Function

    ''' <summary>
    ''' Queues one step per time advance, exactly as Block_2_2_PM_1n_Crucial does.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim Dur As New Duration
        SMQueueStep(Tm, Dur)
    End Sub
    ''' <summary>
    ''' The False argument and the order relative to the custom region match the other control.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
#Region "Custom_Code_3"

#End Region
    End Sub

    ''' <summary>
    ''' Custom end code runs before SMGTerminate here as well.
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
#Region "Custom_Code_8"

#End Region
        SMGTerminate()
    End Sub

End Class

''' <summary>
''' Core for Block_2_4_PM_2n_Non_Crucial, with the same port layout as the Block_2_3 core. Its Bind
''' targets the PM2n and Bl2_4 names, so the two controls drive separate downstream devices.
''' </summary>
Public Class Block_2_4_PM_2n_Non_Crucial_F_Control_Non4W_PM_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

#Region "Custom_Code_4"

#End Region

    Public Class InputPort_d12in_Required_PM_Position
        Inherits OInputPort(Of String)

        ''' <summary>
        ''' As in the Block_2_3 core, the owner passed in must be a Block_2_4_PM_2n_Non_Crucial at
        ''' run time.
        ''' </summary>
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner _
                   As Block_2_4_PM_2n_Non_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub

#Region "Custom_Code_9"

#End Region
    End Class

    ''' <summary>
    ''' Linked in Bind to cores named SubS_P_SR_Non_4W_IF_2.Stop_PM2n.
    ''' </summary>
    Public Class OutputPort_d34out_Drive_Stop
        Inherits OOutputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner _
                   As Block_2_4_PM_2n_Non_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub

#Region "Custom_Code_10"

#End Region
    End Class

    Public Class InputPort_D35in_PM_Position
        Inherits OInputPort(Of String)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner _
                   As Block_2_4_PM_2n_Non_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub

#Region "Custom_Code_11"

#End Region
    End Class

    Public Class InputPort_D36in_Con_Drive_Capability
        Inherits OInputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner _
                   As Block_2_4_PM_2n_Non_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub

#Region "Custom_Code_12"

#End Region
    End Class

    Public Class InputPort_D37in_Con_Common_Drive
        Inherits OInputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner _
                   As Block_2_4_PM_2n_Non_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub

#Region "Custom_Code_13"

#End Region
    End Class

    ''' <summary>
    ''' Linked in Bind to cores named Out_Bl2_4_d22.
    ''' </summary>
    Public Class OutputPort_D38out_Move_Right
        Inherits OOutputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner _
                   As Block_2_4_PM_2n_Non_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub

#Region "Custom_Code_14"

#End Region
    End Class

    ''' <summary>
    ''' Linked in Bind to cores named Out_Bl2_4_d21.
    ''' </summary>
    Public Class OutputPort_D39out_Move_Left
        Inherits OOutputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner _
                   As Block_2_4_PM_2n_Non_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub

#Region "Custom_Code_15"

#End Region
    End Class

    Public Class InputPort_D40in_Con_Active
        Inherits OInputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner _
                   As Block_2_4_PM_2n_Non_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub

#Region "Custom_Code_16"

#End Region
    End Class

    Public Class InputPort_d51in_EST_EfeS_State
        Inherits OInputPort(Of String)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner _
                   As Block_2_4_PM_2n_Non_Crucial)
            MyBase.New(N, Core, PortOwner)
        End Sub

#Region "Custom_Code_17"

#End Region
    End Class

    ''' <summary>
    ''' Same steps as the Block_2_3 core's Bind: unbind first, then bind each output to every core
    ''' found under its name.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim SimC As OSimDeviceCore = Nothing
        UnBind()
        ' A misspelled target name yields an empty loop here, so the output stays unlinked without
        ' this method failing.
        For Each DestCore In GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Stop_PM2n")
            SimC = DestCore
            BindPort(SimC, "d34out_Drive_Stop", "inp", ErrList)
        Next
        For Each DestCore In GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_Bl2_4_d22")
            SimC = DestCore
            BindPort(SimC, "D38out_Move_Right", "inp", ErrList)
        Next
        For Each DestCore In GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_Bl2_4_d21")
            SimC = DestCore
            BindPort(SimC, "D39out_Move_Left", "inp", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' Same shape as the Block_2_3 core constructor, with base arguments again in owner, name
    ''' order. Only the identifiers and the owner type differ, so ports with equal names on the two
    ''' cores are separate objects.
    ''' </summary>
    Public Sub New(N As String, D As Simulation_Package.F_Control_Non4W_PM)
        MyBase.New(D, N)
        ' A fixed identifier distinct from the Block_2_3 core's, so the two cores can be told
        ' apart even though their ports share names.
        SetStudioId("99844613-56d5-472f-8f64-29b7875f9eda")
        ' As above, each port lives on only through the core it is given, and GetSimCore finds it
        ' again by this exact name.
        Dim NewInputPort_d12in_Required_PM_Position As Object = New InputPort_d12in_Required_PM_Position("d12in_Required_PM_Position", Me, D)
                          NewInputPort_d12in_Required_PM_Position.SetStudioId("a7c02019-e973-4cfb-8c8f-953267ba2283")
        Dim NewOutputPort_d34out_Drive_Stop As Object = New OutputPort_d34out_Drive_Stop("d34out_Drive_Stop", Me, D)
                          NewOutputPort_d34out_Drive_Stop.SetStudioId("aa360477-d02e-46da-b1a5-8d6e065213df")
        Dim NewInputPort_D35in_PM_Position As Object = New InputPort_D35in_PM_Position("D35in_PM_Position", Me, D)
                          NewInputPort_D35in_PM_Position.SetStudioId("3d59ba84-2213-4afc-83ba-4092a6cb7db3")
        Dim NewInputPort_D36in_Con_Drive_Capability As Object = New InputPort_D36in_Con_Drive_Capability("D36in_Con_Drive_Capability", Me, D)
                          NewInputPort_D36in_Con_Drive_Capability.SetStudioId("6b91f87f-1f81-44bb-85b1-c1f16c22b753")
        Dim NewInputPort_D37in_Con_Common_Drive As Object = New InputPort_D37in_Con_Common_Drive("D37in_Con_Common_Drive", Me, D)
                          NewInputPort_D37in_Con_Common_Drive.SetStudioId("56abbe95-e4b7-4571-871a-895b70f50548")
        Dim NewOutputPort_D38out_Move_Right As Object = New OutputPort_D38out_Move_Right("D38out_Move_Right", Me, D)
                          NewOutputPort_D38out_Move_Right.SetStudioId("1f8fdc1a-0456-4422-b2ec-df743f8e74a2")
        Dim NewOutputPort_D39out_Move_Left As Object = New OutputPort_D39out_Move_Left("D39out_Move_Left", Me, D)
                          NewOutputPort_D39out_Move_Left.SetStudioId("315ec3d2-3abc-4714-96b5-77e936c089a2")
        Dim NewInputPort_D40in_Con_Active As Object = New InputPort_D40in_Con_Active("D40in_Con_Active", Me, D)
                          NewInputPort_D40in_Con_Active.SetStudioId("3355b827-0402-4b3c-80d4-ff51d92b7c46")
        Dim NewInputPort_d51in_EST_EfeS_State As Object = New InputPort_d51in_EST_EfeS_State("d51in_EST_EfeS_State", Me, D)
                          NewInputPort_d51in_EST_EfeS_State.SetStudioId("b9e7fedd-6e7d-47e9-bd17-4a8fd6d056f4")
    End Sub

End Class
