' Connects an S_SCI_EfeS_Prim control to the simulation framework. S_SCI_Gen creates a
' S_SCI_Gen_S_SCI_EfeS_Prim_In_SubS_LS_SR core on first request. The core's constructor builds its
' typed input, output and in-out ports, and S_SCI_Gen then copies each port by name into its own
' members. The core's Bind links its output ports and P1inout to named cores in SubS_LS_SR. Once
' the core exists, its start, advance and end events drive the control through SMGInitialize,
' SMQueueStep and SMGTerminate.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports AtegoVSEP
Imports SMRulesShared
Imports SMSupport
Imports SySimFWK
Imports VBSimLibs
Imports Simulation_Package
Imports EULYNX_Profile
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.PulseButton

Namespace NEW_Simulator_LS.SubS_LS_SRPackage

    ''' <summary>
    ''' Simulation core for one S_SCI_Gen control: it owns the ports made in New and wires them to
    ''' other cores in Bind. The nested port classes fix each port's value type as Integer, Boolean,
    ''' String, PulsedIn, PulsedOut or SCI_GEN.
    ''' </summary>
    Public Class S_SCI_Gen_S_SCI_EfeS_Prim_In_SubS_LS_SR
        Inherits OSimDeviceCore

        ''' <summary>
        ''' Rebuilds this core's links, with UnBind running first so repeated Bind calls do not
        ''' stack old ones. Each loop binds to every core the sim master returns for that name, so
        ''' no match binds nothing and two matches bind both. The first string is this core's port
        ''' and the second is the remote port. ErrList is passed to every call. Only output ports
        ''' and P1inout are bound from this side; no input port appears here.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim Remote As OSimDeviceCore = Nothing
            MyBase.UnBind()
            For Each Remote In GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Block3")
                ' d50out_PDI_Connection_State fans out to three targets: d9_PDI_Connection_State
                ' on Block3 here, the same port on Block4 next, and inp on Out_S_SCI_D50.
                BindPort(Remote, "d50out_PDI_Connection_State", "d9_PDI_Connection_State", ErrList)
            Next
            For Each Remote In GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Block4")
                BindPort(Remote, "d50out_PDI_Connection_State", "d9_PDI_Connection_State", ErrList)
            Next
            For Each Remote In GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Out_S_SCI_D50")
                BindPort(Remote, "d50out_PDI_Connection_State", "inp", ErrList)
            Next
            ' Pairing is purely by these strings, so the close-reason output reaches this core
            ' only while both names stay as written.
            For Each Remote In GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.D60out_PDI_Impermissible_Reason")
                BindPort(Remote, "d60out_PDI_Close_Reason", "inp", ErrList)
            Next
            For Each Remote In GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.F_SCI_Gen")
                ' P1inout is the only in-out port, so it uses BindIOPort instead of BindPort and
                ' pairs with the same-named port on F_SCI_Gen.
                BindIOPort(Remote, "P1inout", "P1inout", ErrList)
            Next
            For Each Remote In GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Out_S_SCI_T12")
                BindPort(Remote, "T12out_Terminate_SCP_Connection", "inp", ErrList)
            Next
            For Each Remote In GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.T46out_Con_Other_PDI_Version_Request")
                BindPort(Remote, "T46out_Con_Other_PDI_Version_Request", "inp", ErrList)
            Next
            For Each Remote In GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Out_S_SCI_T6")
                BindPort(Remote, "T6out_Establish_SCP_Connection", "inp", ErrList)
            Next
        End Sub

        ''' <summary>
        ''' Creates every port of the core and passes Me so that each port is tied to this core,
        ''' then gives each port a fixed studio id. The ports are not kept in variables here.
        ''' GetSimCore later looks them up by these same name strings, so a name changed here must
        ''' also change there. D is the owning control and is passed both to the base core and to
        ''' each port.
        ''' </summary>
        Public Sub New(N As String, D As Simulation_Package.S_SCI_EfeS_Prim)
            MyBase.new(D, N)
            Call MyBase.SetStudioId("021c6789-aa09-4312-978d-b40aae760ea5")

            ' NewPort is declared Object so that one variable can hold every port type, and
            ' SetStudioId is then resolved by late binding at run time.
            Dim NewPort As Object = New InputPort_D2in_Con_tmax_PDI_Connection("D2in_Con_tmax_PDI_Connection", Me, D)
            NewPort.SetStudioId("cee5b839-22da-4990-a2d5-2f7cbb448276")
            NewPort = New InputPort_D39in_Con_Last_PDI_Version("D39in_Con_Last_PDI_Version", Me, D)
            NewPort.SetStudioId("c3fc3361-7b90-4ce6-9d49-301df29ef89d")
            NewPort = New InputPort_D3in_Con_PDI_Version("D3in_Con_PDI_Version", Me, D)
            NewPort.SetStudioId("07fd76cf-26c6-45b2-9fb5-a3cfc3fed85a")
            NewPort = New InputPort_D4in_Con_Checksum_Data("D4in_Con_Checksum_Data", Me, D)
            NewPort.SetStudioId("3d487195-f490-4a26-b582-8e0ae53d3d8d")
            NewPort = New OutputPort_d50out_PDI_Connection_State("d50out_PDI_Connection_State", Me, D)
            NewPort.SetStudioId("4ef60857-b73b-4378-a099-78f55fbe9b52")
            NewPort = New OutputPort_d60out_PDI_Close_Reason("d60out_PDI_Close_Reason", Me, D)
            NewPort.SetStudioId("0319595f-adaa-406f-b7f4-cae8af0c97e3")
            ' P1inout is created like the other ports, but its own constructor also marks it as
            ' conjugated.
            NewPort = New InputOutputPort_P1inout("P1inout", Me, D)
            NewPort.SetStudioId("422f4da7-805a-437b-bea4-d58e8621cf47")
            NewPort = New InputPort_T10in_SCP_Connection_Terminated("T10in_SCP_Connection_Terminated", Me, D)
            NewPort.SetStudioId("db5fa872-4b6a-48f4-89b1-33c6cfe9c493")
            NewPort = New OutputPort_T12out_Terminate_SCP_Connection("T12out_Terminate_SCP_Connection", Me, D)
            NewPort.SetStudioId("c7c8f28d-d3bc-4458-9a1b-0ce90b72a9f8")
            NewPort = New InputPort_T20in_Protocol_Error("T20in_Protocol_Error", Me, D)
            NewPort.SetStudioId("0aff7e91-274a-4667-8142-8b499f1b5f14")
            NewPort = New InputPort_T21in_Formal_Telegram_Error("T21in_Formal_Telegram_Error", Me, D)
            NewPort.SetStudioId("c1f94b6d-490e-405c-9b26-6b76a1650272")
            NewPort = New InputPort_T22in_Content_Telegram_Error("T22in_Content_Telegram_Error", Me, D)
            NewPort.SetStudioId("abd4aa92-ede2-4667-bd3c-fa86cdf3d0e3")
            NewPort = New InputPort_T44in_Initiate_Maintenance("T44in_Initiate_Maintenance", Me, D)
            NewPort.SetStudioId("87a7cc50-cf25-4d47-be3b-66092b3e37e4")
            NewPort = New InputPort_T45in_Reset_Severe_Error("T45in_Reset_Severe_Error", Me, D)
            NewPort.SetStudioId("ccaf637e-bec5-4d87-9a27-eb3556db9483")
            NewPort = New OutputPort_T46out_Con_Other_PDI_Version_Request("T46out_Con_Other_PDI_Version_Request", Me, D)
            NewPort.SetStudioId("3e5876c2-f725-4a7d-9c39-6d8349296b7f")
            NewPort = New InputPort_T47in_Con_Other_PDI_Version_Available("T47in_Con_Other_PDI_Version_Available", Me, D)
            NewPort.SetStudioId("e578ed09-8837-4443-a38b-dcb9bd2afc76")
            NewPort = New InputPort_T48in_Disable_Or_Disconnect_PDI_EfeS("T48in_Disable_Or_Disconnect_PDI_EfeS", Me, D)
            NewPort.SetStudioId("d34685c4-22f8-4270-b8e1-ecf002a85480")
            NewPort = New InputPort_T49in_Enable_Or_Connect_PDI_EfeS("T49in_Enable_Or_Connect_PDI_EfeS", Me, D)
            NewPort.SetStudioId("7783f19b-fb8e-4c12-bef5-36d021f06a97")
            NewPort = New InputPort_T5in_SCP_Connection_Established("T5in_SCP_Connection_Established", Me, D)
            NewPort.SetStudioId("9d8a5b13-c1ce-4f73-a9a9-6a6d7d5908e9")
            NewPort = New OutputPort_T6out_Establish_SCP_Connection("T6out_Establish_SCP_Connection", Me, D)
            NewPort.SetStudioId("44239214-2fe8-42f4-a016-81a7c0755117")
        End Sub

        ''' <summary>
        ''' Each port class only forwards its name, core and owner to its generic base, and the type
        ''' argument decides what values the port carries.
        ''' </summary>
        Public Class InputPort_D2in_Con_tmax_PDI_Connection
            Inherits OInputPort(Of Integer)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_Gen)
                MyBase.new(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_D39in_Con_Last_PDI_Version
            Inherits OInputPort(Of Boolean)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_Gen)
                MyBase.new(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_D3in_Con_PDI_Version
            Inherits OInputPort(Of String)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_Gen)
                MyBase.new(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_D4in_Con_Checksum_Data
            Inherits OInputPort(Of String)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_Gen)
                MyBase.new(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' Ports starting with d/D carry plain data values (Integer, Boolean or String), while the
        ''' T ports further down carry PulsedIn or PulsedOut.
        ''' </summary>
        Public Class OutputPort_d50out_PDI_Connection_State
            Inherits OOutputPort(Of String)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_Gen)
                MyBase.new(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_d60out_PDI_Close_Reason
            Inherits OOutputPort(Of String)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_Gen)
                MyBase.new(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputOutputPort_P1inout
            Inherits OInputOutputPort(Of SCI_GEN)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_Gen)
                MyBase.new(N, Core, PortOwner)
                ' Of all the ports here, only this one turns on the conjugation check and sets
                ' itself as conjugated; the rest keep the base defaults.
                MyBase.SetNeedsConjugatedCheck(True)
                MyBase.SetConjugated(True)
            End Sub
        End Class

        Public Class InputPort_T10in_SCP_Connection_Terminated
            Inherits OInputPort(Of PulsedIn)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_Gen)
                MyBase.new(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_T12out_Terminate_SCP_Connection
            Inherits OOutputPort(Of PulsedOut)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_Gen)
                MyBase.new(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T20in_Protocol_Error
            Inherits OInputPort(Of PulsedIn)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_Gen)
                MyBase.new(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T21in_Formal_Telegram_Error
            Inherits OInputPort(Of PulsedIn)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_Gen)
                MyBase.new(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T22in_Content_Telegram_Error
            Inherits OInputPort(Of PulsedIn)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_Gen)
                MyBase.new(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T44in_Initiate_Maintenance
            Inherits OInputPort(Of PulsedIn)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_Gen)
                MyBase.new(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T45in_Reset_Severe_Error
            Inherits OInputPort(Of PulsedIn)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_Gen)
                MyBase.new(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_T46out_Con_Other_PDI_Version_Request
            Inherits OOutputPort(Of PulsedOut)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_Gen)
                MyBase.new(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T47in_Con_Other_PDI_Version_Available
            Inherits OInputPort(Of PulsedIn)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_Gen)
                MyBase.new(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T48in_Disable_Or_Disconnect_PDI_EfeS
            Inherits OInputPort(Of PulsedIn)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_Gen)
                MyBase.new(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T49in_Enable_Or_Connect_PDI_EfeS
            Inherits OInputPort(Of PulsedIn)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_Gen)
                MyBase.new(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T5in_SCP_Connection_Established
            Inherits OInputPort(Of PulsedIn)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_Gen)
                MyBase.new(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_T6out_Establish_SCP_Connection
            Inherits OOutputPort(Of PulsedOut)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_Gen)
                MyBase.new(N, Core, PortOwner)
            End Sub
        End Class

    End Class


    ''' <summary>
    ''' ToolboxItem(True) lets the control be placed from the designer toolbox.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class S_SCI_Gen
        Inherits S_SCI_EfeS_Prim
        Implements OISimDevice

        ''' <summary>
        ''' Set only by GetSimCore, here or through the reflection loop there. Because it is
        ''' WithEvents, assigning it hooks up the Handles methods below, so no event reaches this
        ''' control until GetSimCore has run.
        ''' </summary>
        Protected WithEvents SimCore As OSimDeviceCore

        ''' <summary>
        ''' Shown under the SySim category in a property grid; the default text names this class and
        ''' its base.
        ''' </summary>
        <Category("SySim")>
        <Description("Control Tooltip")>
        Public Property SySimTooltip As String = "S_SCI_Gen:S_SCI_EfeS_Prim"


        Private LastScanTime As TimeSpan

        ''' <summary>
        ''' Creates the core on the first call and returns that same core on later calls. It works
        ''' in a fixed order: build the core, which builds the ports; share the core with base
        ''' types; fetch each port by name into the control's members; and register P1inout's
        ''' allowed input signals.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore

            If SimCore Is Nothing Then
                ' "SubS_LS_SR.S_SCI_Gen" is the name that a GetAllSimCoreNamed lookup would match
                ' for this core.
                SimCore = New S_SCI_Gen_S_SCI_EfeS_Prim_In_SubS_LS_SR("SubS_LS_SR.S_SCI_Gen", Me)
                ' Starts at the immediate base type, not this type, and walks upward until
                ' BaseType is Nothing. At each level it sets any SimCore property found, whether
                ' public or not, matching the name without regard to case. Visual Basic exposes a
                ' WithEvents variable as a property, so base classes holding their own SimCore get
                ' this same core, and their handlers follow it.
                Dim t As Type = Me.GetType()
                Dim t2 = t.BaseType
                While t2 IsNot Nothing
                    Dim pi = t2.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public)
                    If pi IsNot Nothing Then
                        pi.SetValue(Me, SimCore, Nothing)
                    End If
                    t2 = t2.BaseType
                End While
                ' Each lookup string must match exactly the name given when the port was created
                ' in the core's constructor.
                D2in_Con_tmax_PDI_Connection = SimCore.GetInPorts("D2in_Con_tmax_PDI_Connection")
                D39in_Con_Last_PDI_Version = SimCore.GetInPorts("D39in_Con_Last_PDI_Version")
                D3in_Con_PDI_Version = SimCore.GetInPorts("D3in_Con_PDI_Version")
                D4in_Con_Checksum_Data = SimCore.GetInPorts("D4in_Con_Checksum_Data")
                d50out_PDI_Connection_State = SimCore.GetOutPorts("d50out_PDI_Connection_State")
                d60out_PDI_Close_Reason = SimCore.GetOutPorts("d60out_PDI_Close_Reason")
                P1inout = SimCore.GetInOutPorts("P1inout")
                ' Registers six signal ids as allowed inputs on P1inout. Like the rest of this
                ' block, it runs only on the first call.
                P1inout.AddAllowedInputSignal("98271aba-44ee-4a93-bb41-b93b4051d9ea")
                P1inout.AddAllowedInputSignal("43d2568f-f9e5-4e3f-b652-23542d4d1205")
                P1inout.AddAllowedInputSignal("75d93039-5486-4c1e-9d35-9a6158c91822")
                P1inout.AddAllowedInputSignal("af0ad5d1-8890-45db-8b0d-e0d28adf54ba")
                P1inout.AddAllowedInputSignal("b83e8378-4f8a-4dbd-acd7-1ea862a10b1e")
                P1inout.AddAllowedInputSignal("59f44418-b2ea-4434-a5dc-da0f853a262b")
                T10in_SCP_Connection_Terminated = SimCore.GetInPorts("T10in_SCP_Connection_Terminated")
                T12out_Terminate_SCP_Connection = SimCore.GetOutPorts("T12out_Terminate_SCP_Connection")
                T20in_Protocol_Error = SimCore.GetInPorts("T20in_Protocol_Error")
                T21in_Formal_Telegram_Error = SimCore.GetInPorts("T21in_Formal_Telegram_Error")
                T22in_Content_Telegram_Error = SimCore.GetInPorts("T22in_Content_Telegram_Error")
                T44in_Initiate_Maintenance = SimCore.GetInPorts("T44in_Initiate_Maintenance")
                T45in_Reset_Severe_Error = SimCore.GetInPorts("T45in_Reset_Severe_Error")
                T46out_Con_Other_PDI_Version_Request = SimCore.GetOutPorts("T46out_Con_Other_PDI_Version_Request")
                T47in_Con_Other_PDI_Version_Available = SimCore.GetInPorts("T47in_Con_Other_PDI_Version_Available")
                T48in_Disable_Or_Disconnect_PDI_EfeS = SimCore.GetInPorts("T48in_Disable_Or_Disconnect_PDI_EfeS")
                T49in_Enable_Or_Connect_PDI_EfeS = SimCore.GetInPorts("T49in_Enable_Or_Connect_PDI_EfeS")
                T5in_SCP_Connection_Established = SimCore.GetInPorts("T5in_SCP_Connection_Established")
                T6out_Establish_SCP_Connection = SimCore.GetOutPorts("T6out_Establish_SCP_Connection")
            End If

            Return SimCore
        End Function

        ''' <summary>
        ''' Builds a new Duration on every advance and passes it, together with the target time Tm,
        ''' to SMQueueStep.
        ''' </summary>
        Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
            Dim D As New Duration()
            Call SMQueueStep(Tm, D)
        End Sub
        ''' <summary>
        ''' Calls SMGInitialize with False when the core raises its start event; OnSimulationEnd is
        ''' the matching SMGTerminate call.
        ''' </summary>
        Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            Call SMGInitialize(False)
        End Sub

        Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            Call SMGTerminate()
        End Sub
    End Class
End Namespace
