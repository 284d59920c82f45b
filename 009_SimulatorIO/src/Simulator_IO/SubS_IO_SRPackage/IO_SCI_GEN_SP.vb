' Provides the simulation plumbing for the IO_SCI_GEN_SP component: a device core that owns its
' typed ports and connects them to named peers, and a partial component class that creates that
' core and reacts to its timing events. The component's GetSimCore creates the core once, shares
' it with any base type exposing a SimCore property, and fetches each port back by name into
' same-named members. Bind on the core then links this core's output ports and p1inout to every
' peer core registered under the given names. GetSimCore must run before any simulation event can
' reach the component, because the event handlers only attach once SimCore is assigned.
Imports SySimFWK
Imports Simulator_IO_Extensions
Imports NEW_LS_Components.SubS_IO_SR
Imports SMSupport
Imports System.Reflection
Imports EULYNX_Profile.Data_Types

Namespace Simulator_IO.SubS_IO_SRPackage

''' <summary>
''' Device core that owns all of the component's ports; the component stores each port by looking it
''' up here by name.
''' </summary>
Public Class IO_SCI_GEN_SP_S_SCI_EfeS_Prim_In_SubS_IO_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' Rebuilds this core's connections. Each name is resolved through the sim master, and every
    ''' core found under it is bound, so a missing peer binds nothing and several peers each get a
    ''' link. The first port name is this core's port and the second is the peer's. Only this core's
    ''' five output ports and p1inout appear here.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim peer As OSimDeviceCore = Nothing
        ' Unbinds first, so a repeated Bind re-creates the links rather than adding to the earlier
        ' ones.
        MyBase.UnBind()
        ' d50out_PDI_Connection_State fans out to three peer kinds: Block10, Block11 and
        ' S_SCI_EfeS_Gen.
        For Each peer In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block10")
            MyBase.BindPort(peer, "d50out_PDI_Connection_State", "d50in_PDI_Connection_State", ErrList)
        Next
        For Each peer In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block11")
            MyBase.BindPort(peer, "d50out_PDI_Connection_State", "d50in_PDI_Connection_State", ErrList)
        Next
        For Each peer In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.S_SCI_EfeS_Gen")
            MyBase.BindPort(peer, "d50out_PDI_Connection_State", "inp", ErrList)
        Next
        For Each peer In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.S_SCI_D60_New")
            MyBase.BindPort(peer, "D60out_PDI_Impermissible_Reason", "inp", ErrList)
        Next
        ' p1inout is bidirectional, so it goes through BindIOPort and connects to the port of the
        ' same name on the peer.
        For Each peer In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_FS")
            MyBase.BindIOPort(peer, "p1inout", "p1inout", ErrList)
        Next
        For Each peer In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.S_SCI_T12")
            MyBase.BindPort(peer, "T12out_Terminate_SCP_Connection", "inp", ErrList)
        Next
        For Each peer In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.S_SCI_T46_New")
            MyBase.BindPort(peer, "T46out_Con_Other_PDI_Version_Request", "inp", ErrList)
        Next
        For Each peer In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.S_SCI_T6")
            MyBase.BindPort(peer, "T6out_Establish_SCP_Connection", "inp", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' Note the argument order: the base takes (D, N) while this constructor takes (N, D). Each
    ''' port is built with this core and D as owner. Because every port constructor takes an
    ''' IO_SCI_GEN_SP, D must actually be one, or the run-time narrowing fails.
    ''' </summary>
    Public Sub New(N As String, D As NEW_LS_Components.S_SCI_EfeS_Prim)
        MyBase.New(D, N)
        MyBase.SetStudioId("40e9fa0e-bcef-406c-962c-ac0ff9c0a946")
        ' The port objects are not kept in fields; GetSimCore later finds them by these exact name
        ' strings. Renaming a port here requires the same change there. The variable is typed
        ' Object, so the SetStudioId calls are late-bound.
        Dim port As Object = New InputPort_D23in_Con_Checksum_Data_Used("D23in_Con_Checksum_Data_Used", Me, D)
        port.SetStudioId("fa36a416-8d3a-4308-b2e5-8828187c03aa")
        port = New InputPort_D2in_Con_tmax_PDI_Connection("D2in_Con_tmax_PDI_Connection", Me, D)
        port.SetStudioId("f40dfe24-b4e6-457e-b8c9-acdcf219805b")
        port = New InputPort_D39in_Con_Last_PDI_Version("D39in_Con_Last_PDI_Version", Me, D)
        port.SetStudioId("d1e45ee2-0dfb-445f-9737-e55c5acdd4f7")
        port = New InputPort_D3in_Con_PDI_Version("D3in_Con_PDI_Version", Me, D)
        port.SetStudioId("69891412-3b62-4416-a158-6486aefc36ca")
        port = New InputPort_D4in_Con_Checksum_Data("D4in_Con_Checksum_Data", Me, D)
        port.SetStudioId("83c3e696-700f-4163-a00c-81141de3a994")
        port = New OutputPort_d50out_PDI_Connection_State("d50out_PDI_Connection_State", Me, D)
        port.SetStudioId("1fbd4762-c24d-44a3-96df-b1c2d7c99ab8")
        port = New OutputPort_D60out_PDI_Impermissible_Reason("D60out_PDI_Impermissible_Reason", Me, D)
        port.SetStudioId("1d107a47-7e1c-4377-9949-66d5ac1ad903")
        port = New InputOutputPort_p1inout("p1inout", Me, D)
        port.SetStudioId("dd43c8e4-e3b5-4771-8f87-bd362cc7573e")
        port = New InputPort_T10in_SCP_Connection_Terminated("T10in_SCP_Connection_Terminated", Me, D)
        port.SetStudioId("befc2a88-fa34-4e46-b6dd-9c1fb0f8e7a0")
        port = New OutputPort_T12out_Terminate_SCP_Connection("T12out_Terminate_SCP_Connection", Me, D)
        port.SetStudioId("b779c8c3-4ca0-408b-85c6-216e01973695")
        port = New InputPort_T20in_Protocol_Error("T20in_Protocol_Error", Me, D)
        port.SetStudioId("341bb7f8-3a8c-4371-89e9-176842dfe164")
        port = New InputPort_T21in_Formal_Telegram_Error("T21in_Formal_Telegram_Error", Me, D)
        port.SetStudioId("a293d53b-9216-413c-97f3-5b33e330902b")
        port = New InputPort_T22in_Content_Telegram_Error("T22in_Content_Telegram_Error", Me, D)
        port.SetStudioId("d34e2102-4c4b-4230-bbb8-619a79c9cdc7")
        port = New InputPort_T44in_Initiate_Maintenance("T44in_Initiate_Maintenance", Me, D)
        port.SetStudioId("e6fa81df-adc1-40ba-a244-663a29d96d80")
        port = New InputPort_T45in_Reset_Severe_Error("T45in_Reset_Severe_Error", Me, D)
        port.SetStudioId("3e04d103-463d-4343-810b-354c4fb3be6a")
        port = New OutputPort_T46out_Con_Other_PDI_Version_Request("T46out_Con_Other_PDI_Version_Request", Me, D)
        port.SetStudioId("84f6b80b-2e78-44bf-9046-7a3d0d756af3")
        port = New InputPort_T47in_Con_Other_PDI_Version_Available("T47in_Con_Other_PDI_Version_Available", Me, D)
        port.SetStudioId("d6562a51-9c3f-407a-aad7-4d9bd280a850")
        port = New InputPort_T48in_Disable_Or_Disconnect_PDI_EfeS("T48in_Disable_Or_Disconnect_PDI_EfeS", Me, D)
        port.SetStudioId("123b5b26-da8f-49ae-b9d4-89bb9d297351")
        port = New InputPort_T49in_Enable_Or_Connect_PDI_EfeS("T49in_Enable_Or_Connect_PDI_EfeS", Me, D)
        port.SetStudioId("65822c1f-d5a9-469f-be1e-df451b4a0b0c")
        port = New InputPort_T5in_SCP_Connection_Established("T5in_SCP_Connection_Established", Me, D)
        port.SetStudioId("42fd4801-1267-46fa-98d1-30f9f2afb2b2")
        port = New OutputPort_T6out_Establish_SCP_Connection("T6out_Establish_SCP_Connection", Me, D)
        port.SetStudioId("86a63b88-85b2-4a0a-849a-a2765b6ca649")
    End Sub

    ''' <summary>
    ''' Each nested port class fixes only the value type of its port. GetSimCore casts the looked-up
    ''' port to the matching generic base, so changing a type argument here without changing that
    ''' cast raises an InvalidCastException.
    ''' </summary>
    Public Class InputPort_D23in_Con_Checksum_Data_Used
        Inherits OInputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_SP)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' Integer-valued input, unlike its Boolean and String neighbours.
    ''' </summary>
    Public Class InputPort_D2in_Con_tmax_PDI_Connection
        Inherits OInputPort(Of Integer)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_SP)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D39in_Con_Last_PDI_Version
        Inherits OInputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_SP)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D3in_Con_PDI_Version
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_SP)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D4in_Con_Checksum_Data
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_SP)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' String-valued output that Bind connects to three different peers.
    ''' </summary>
    Public Class OutputPort_d50out_PDI_Connection_State
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_SP)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_D60out_PDI_Impermissible_Reason
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_SP)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' Only port typed on SCI_GEN and the only port that is both input and output.
    ''' </summary>
    Public Class InputOutputPort_p1inout
        Inherits OInputOutputPort(Of NEW_LS_Components.SCI_GEN)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_SP)
            MyBase.New(N, Core, PortOwner)
            ' The only port marked conjugated and flagged for a conjugation check; every other
            ' port keeps the base defaults.
            MyBase.SetNeedsConjugatedCheck(True)
            MyBase.SetConjugated(True)
        End Sub
    End Class

    ''' <summary>
    ''' Pulse-typed input; the T-prefixed inputs use PulsedIn, while the D-prefixed ones carry
    ''' Boolean, Integer or String values.
    ''' </summary>
    Public Class InputPort_T10in_SCP_Connection_Terminated
        Inherits OInputPort(Of PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_SP)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' Pulse-typed output that Bind connects to the S_SCI_T12 peer's "inp".
    ''' </summary>
    Public Class OutputPort_T12out_Terminate_SCP_Connection
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_SP)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T20in_Protocol_Error
        Inherits OInputPort(Of PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_SP)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T21in_Formal_Telegram_Error
        Inherits OInputPort(Of PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_SP)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T22in_Content_Telegram_Error
        Inherits OInputPort(Of PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_SP)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T44in_Initiate_Maintenance
        Inherits OInputPort(Of PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_SP)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T45in_Reset_Severe_Error
        Inherits OInputPort(Of PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_SP)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' Pulse output that Bind routes to S_SCI_T46_New.
    ''' </summary>
    Public Class OutputPort_T46out_Con_Other_PDI_Version_Request
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_SP)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T47in_Con_Other_PDI_Version_Available
        Inherits OInputPort(Of PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_SP)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T48in_Disable_Or_Disconnect_PDI_EfeS
        Inherits OInputPort(Of PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_SP)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T49in_Enable_Or_Connect_PDI_EfeS
        Inherits OInputPort(Of PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_SP)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T5in_SCP_Connection_Established
        Inherits OInputPort(Of PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_SP)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' Pulse output that Bind routes to S_SCI_T6.
    ''' </summary>
    Public Class OutputPort_T6out_Establish_SCP_Connection
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_SP)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class

<System.ComponentModel.ToolboxItem(True)>
Partial Public Class IO_SCI_GEN_SP
    Inherits NEW_LS_Components.S_SCI_EfeS_Prim
    Implements OISimDevice

    ''' <summary>
    ''' Declared WithEvents, so assigning it in GetSimCore is what attaches the OnAdvanceTo,
    ''' OnSimulationStart and OnSimulationEnd handlers.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore
    ''' <summary>
    ''' Default tooltip text, in the form "component:base type".
    ''' </summary>
    Private _SySimTooltip As String = "IO_SCI_GEN_SP:S_SCI_EfeS_Prim"
    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Shown under the "SySim" category in the designer's property grid.
    ''' </summary>
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    ''' <summary>
    ''' Creates the core lazily. The first call builds it and wires the ports; later calls return
    ''' the same instance unchanged.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The core is registered as "SubS_IO_SR.IO_SCI_GEN_SP", the same naming scheme Bind
            ' uses to find peers.
            SimCore = New IO_SCI_GEN_SP_S_SCI_EfeS_Prim_In_SubS_IO_SR("SubS_IO_SR.IO_SCI_GEN_SP", Me)
            ' Walks every ancestor type, not this type itself. Any instance property named
            ' SimCore, matched case-insensitively and public or not, is set to the new core, so
            ' base classes holding their own SimCore see the same object.
            Dim myType As Type = Me.GetType()
            Dim baseType As Type = myType.BaseType
            Do While baseType IsNot Nothing
                Dim simCoreProperty As PropertyInfo = baseType.GetProperty("SimCore", BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                If simCoreProperty IsNot Nothing Then simCoreProperty.SetValue(Me, SimCore, Nothing)
                baseType = baseType.BaseType
            Loop
            ' Each lookup must match both a name created in the core's constructor and that port's
            ' generic type. A mismatched name or type shows up here as a failed cast or a missing
            ' port.
            D23in_Con_Checksum_Data_Used = CType(SimCore.GetInPorts("D23in_Con_Checksum_Data_Used"), OInputPort(Of Boolean))
            D2in_Con_tmax_PDI_Connection = CType(SimCore.GetInPorts("D2in_Con_tmax_PDI_Connection"), OInputPort(Of Integer))
            D39in_Con_Last_PDI_Version = CType(SimCore.GetInPorts("D39in_Con_Last_PDI_Version"), OInputPort(Of Boolean))
            D3in_Con_PDI_Version = CType(SimCore.GetInPorts("D3in_Con_PDI_Version"), OInputPort(Of String))
            D4in_Con_Checksum_Data = CType(SimCore.GetInPorts("D4in_Con_Checksum_Data"), OInputPort(Of String))
            d50out_PDI_Connection_State = CType(SimCore.GetOutPorts("d50out_PDI_Connection_State"), OOutputPort(Of String))
            D60out_PDI_Impermissible_Reason = CType(SimCore.GetOutPorts("D60out_PDI_Impermissible_Reason"), OOutputPort(Of String))
            p1inout = CType(SimCore.GetInOutPorts("p1inout"), OInputOutputPort(Of NEW_LS_Components.SCI_GEN))
            ' Registers the signal ids accepted as input on p1inout; all six are added before any
            ' other port is fetched.
            CType(p1inout, OPortBase).AddAllowedInputSignal("98271aba-44ee-4a93-bb41-b93b4051d9ea")
            CType(p1inout, OPortBase).AddAllowedInputSignal("43d2568f-f9e5-4e3f-b652-23542d4d1205")
            CType(p1inout, OPortBase).AddAllowedInputSignal("75d93039-5486-4c1e-9d35-9a6158c91822")
            CType(p1inout, OPortBase).AddAllowedInputSignal("af0ad5d1-8890-45db-8b0d-e0d28adf54ba")
            CType(p1inout, OPortBase).AddAllowedInputSignal("b83e8378-4f8a-4dbd-acd7-1ea862a10b1e")
            CType(p1inout, OPortBase).AddAllowedInputSignal("59f44418-b2ea-4434-a5dc-da0f853a262b")
            T10in_SCP_Connection_Terminated = CType(SimCore.GetInPorts("T10in_SCP_Connection_Terminated"), OInputPort(Of PulsedIn))
            T12out_Terminate_SCP_Connection = CType(SimCore.GetOutPorts("T12out_Terminate_SCP_Connection"), OOutputPort(Of PulsedOut))
            T20in_Protocol_Error = CType(SimCore.GetInPorts("T20in_Protocol_Error"), OInputPort(Of PulsedIn))
            T21in_Formal_Telegram_Error = CType(SimCore.GetInPorts("T21in_Formal_Telegram_Error"), OInputPort(Of PulsedIn))
            T22in_Content_Telegram_Error = CType(SimCore.GetInPorts("T22in_Content_Telegram_Error"), OInputPort(Of PulsedIn))
            T44in_Initiate_Maintenance = CType(SimCore.GetInPorts("T44in_Initiate_Maintenance"), OInputPort(Of PulsedIn))
            T45in_Reset_Severe_Error = CType(SimCore.GetInPorts("T45in_Reset_Severe_Error"), OInputPort(Of PulsedIn))
            T46out_Con_Other_PDI_Version_Request = CType(SimCore.GetOutPorts("T46out_Con_Other_PDI_Version_Request"), OOutputPort(Of PulsedOut))
            T47in_Con_Other_PDI_Version_Available = CType(SimCore.GetInPorts("T47in_Con_Other_PDI_Version_Available"), OInputPort(Of PulsedIn))
            T48in_Disable_Or_Disconnect_PDI_EfeS = CType(SimCore.GetInPorts("T48in_Disable_Or_Disconnect_PDI_EfeS"), OInputPort(Of PulsedIn))
            T49in_Enable_Or_Connect_PDI_EfeS = CType(SimCore.GetInPorts("T49in_Enable_Or_Connect_PDI_EfeS"), OInputPort(Of PulsedIn))
            T5in_SCP_Connection_Established = CType(SimCore.GetInPorts("T5in_SCP_Connection_Established"), OInputPort(Of PulsedIn))
            T6out_Establish_SCP_Connection = CType(SimCore.GetOutPorts("T6out_Establish_SCP_Connection"), OOutputPort(Of PulsedOut))
        End If
        Return SimCore
    End Function

    ''' <summary>
    ''' Runs on each time advance from the core. It converts the framework TimeSpan to
    ''' SMSupport.Time, then queues a state-machine step with a freshly constructed Duration.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim stepDuration As New SMSupport.Duration()
        SMQueueStep(CType(Tm, SMSupport.Time), stepDuration)
    End Sub

    ''' <summary>
    ''' Initializes the state machine when the simulation starts; the False argument is passed
    ''' through unchanged.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    ''' <summary>
    ''' Terminates the state machine when the simulation ends, pairing with the initialization on
    ''' start.
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub

End Class
End Namespace
