' Builds the simulation core for the F_SCI_Gen block and the component that exposes it. F_SCI_Gen
' creates its core lazily in GetSimCore. That method also pushes the core into any SimCore
' property found on its base types, copies each named port from the core into inherited members
' and lists the signal identifiers each in-out port accepts. The core's constructor registers
' thirteen ports under fixed names, and its Bind links them to other cores found by the
' SubS_LS_SR.<name> form. Start, advance and end events raised by the core drive SMGInitialize,
' SMQueueStep and SMGTerminate.
Option Strict Off
Option Explicit On
Imports SMSupport
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class F_SCI_Gen_F_SCI_EfeS_Sec_In_SubS_LS_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim e As SySimFWK.OSimDeviceCore = Nothing
        ' UnBind comes first, so a repeated Bind rebuilds the links against whichever cores are
        ' registered at that moment.
        MyBase.UnBind()
        ' The d50out_PDI_Connection_State output fans out to three cores:
        ' d50in_PDI_Connection_State on Block1 and on Block2, and inp on Out_SCI_D10. Each loop
        ' binds every core registered under its name, or none if the name has no match.
        For Each e In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Block1")
            MyBase.BindPort(e, "d50out_PDI_Connection_State", "d50in_PDI_Connection_State", ErrList)
        Next
        For Each e In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Block2")
            MyBase.BindPort(e, "d50out_PDI_Connection_State", "d50in_PDI_Connection_State", ErrList)
        Next
        For Each e In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Out_SCI_D10")
            MyBase.BindPort(e, "d50out_PDI_Connection_State", "inp", ErrList)
        Next
        ' In-out bindings use the same port name on both sides. Block2 is visited a second time,
        ' for p3inout, after its d50 input was bound above.
        For Each e In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.S_SCI_Gen")
            MyBase.BindIOPort(e, "P1inout", "P1inout", ErrList)
        Next
        For Each e In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.F_EST_Gen")
            MyBase.BindIOPort(e, "p2inout", "p2inout", ErrList)
        Next
        For Each e In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Block2")
            MyBase.BindIOPort(e, "p3inout", "p3inout", ErrList)
        Next
        ' The pulsed T12 output goes to the inp port of each SubS_LS_SR.Out_SCI_T12 core.
        For Each e In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Out_SCI_T12")
            MyBase.BindPort(e, "T12out_Terminate_SCP_Connection", "inp", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' Registers each port under the exact name that Bind and the GetInPorts, GetOutPorts and
    ''' GetInOutPorts lookups in GetSimCore use. Renaming a port here without changing those strings
    ''' breaks the lookups.
    ''' </summary>
    Public Sub New(N As String, D As Simulation_Package.F_SCI_EfeS_Sec)
        MyBase.New(D, N)
        MyBase.SetStudioId("9589049e-56cb-4306-8cae-464d9e37575a")
        ' e is typed Object, so with Option Strict Off each SetStudioId call is late-bound on the
        ' port just created.
        Dim e As Object = New InputPort_D3in_Con_PDI_Version("D3in_Con_PDI_Version", Me, D)
        e.SetStudioId("9ca0d241-b5a4-4dbd-9811-69135be0b124")
        e = New InputPort_D4in_Con_Checksum_Data("D4in_Con_Checksum_Data", Me, D)
        e.SetStudioId("68e98f95-1a78-48ae-ab68-56000cc84c36")
        e = New OutputPort_d50out_PDI_Connection_State("d50out_PDI_Connection_State", Me, D)
        e.SetStudioId("44cad30f-d57d-46d6-87c1-c252c642aa1e")
        e = New OutputPort_d60out_PDI_Close_Reason("d60out_PDI_Close_Reason", Me, D)
        e.SetStudioId("ad9110a3-29d3-435b-9474-3b2ed40dd756")
        e = New InputOutputPort_P1inout("P1inout", Me, D)
        e.SetStudioId("7ddb2e6e-e68b-48af-aa65-5bc5e736bb37")
        e = New InputOutputPort_p2inout("p2inout", Me, D)
        e.SetStudioId("ec3e1813-6e2e-4b03-a5eb-db32b2f3cdd8")
        e = New InputOutputPort_p3inout("p3inout", Me, D)
        e.SetStudioId("42670494-0b1a-4906-88cc-0316924caa9e")
        e = New InputPort_T10in_SCP_Connection_Terminated("T10in_SCP_Connection_Terminated", Me, D)
        e.SetStudioId("8051cc71-b27f-4dd0-86d3-c27ffba83868")
        e = New OutputPort_T12out_Terminate_SCP_Connection("T12out_Terminate_SCP_Connection", Me, D)
        e.SetStudioId("a458097f-b50b-4d9f-80ec-1b0c55312fe5")
        e = New InputPort_T20in_Protocol_Error("T20in_Protocol_Error", Me, D)
        e.SetStudioId("65185b36-a4f7-4815-9927-d4472026708b")
        e = New InputPort_T21in_Formal_Telegram_Error("T21in_Formal_Telegram_Error", Me, D)
        e.SetStudioId("38704c0b-b230-45c7-89ee-279c368ba754")
        e = New InputPort_T22in_Content_Telegram_Error("T22in_Content_Telegram_Error", Me, D)
        e.SetStudioId("1ff157c4-6aee-49c1-857b-c60d870cc672")
        e = New InputPort_T5in_SCP_Connection_Established("T5in_SCP_Connection_Established", Me, D)
        e.SetStudioId("1990f1be-9c80-4db1-8ceb-04f2d2ea4de8")
    End Sub

    ''' <summary>
    ''' The port classes below add only their data type and, for in-out ports, the conjugation
    ''' flags. The D and d ports carry String values. The T ports carry PulsedIn for inputs and
    ''' PulsedOut for the T12 output.
    ''' </summary>
    Public Class InputPort_D3in_Con_PDI_Version
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D4in_Con_Checksum_Data
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_d50out_PDI_Connection_State
        Inherits SySimFWK.OOutputPort(Of String)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_d60out_PDI_Close_Reason
        Inherits SySimFWK.OOutputPort(Of String)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputOutputPort_P1inout
        Inherits SySimFWK.OInputOutputPort(Of Simulation_Package.SCI_GEN)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
            MyBase.SetNeedsConjugatedCheck(True)
            MyBase.SetConjugated(False)
        End Sub
    End Class

    Public Class InputOutputPort_p2inout
        Inherits SySimFWK.OInputOutputPort(Of Simulation_Package.EST_SCI_GEN)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
            MyBase.SetNeedsConjugatedCheck(True)
            MyBase.SetConjugated(False)
        End Sub
    End Class

    Public Class InputOutputPort_p3inout
        Inherits SySimFWK.OInputOutputPort(Of Simulation_Package.F_SCI_Specific)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
            ' P1inout and p2inout are non-conjugated. p3inout, carrying F_SCI_Specific, is the
            ' only conjugated port on this core.
            MyBase.SetNeedsConjugatedCheck(True)
            MyBase.SetConjugated(True)
        End Sub
    End Class

    Public Class InputPort_T10in_SCP_Connection_Terminated
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_T12out_Terminate_SCP_Connection
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T20in_Protocol_Error
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T21in_Formal_Telegram_Error
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T22in_Content_Telegram_Error
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T5in_SCP_Connection_Established
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F_SCI_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

''' <summary>
''' Designer-visible component that inherits the F_SCI_EfeS_Sec model and acts as the device for its
''' core. The parameterless constructor does nothing, so no core or ports exist until GetSimCore is
''' first called.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class F_SCI_Gen
    Inherits Simulation_Package.F_SCI_EfeS_Sec
    Implements SySimFWK.OISimDevice
    'Dummy ISimDevice
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below attach once GetSimCore assigns the core.
    ''' Before that first call, no simulation events reach this object.
    ''' </summary>
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        ' The core is created lazily, and later calls return the same core. Ports and allowed
        ' signals are therefore set up exactly once.
        If SimCore Is Nothing Then
            ' Other cores' Bind methods search for this name with GetAllSimCoreNamed.
            SimCore = New F_SCI_Gen_F_SCI_EfeS_Sec_In_SubS_LS_SR("SubS_LS_SR.F_SCI_Gen", Me)

            ' The search starts at the immediate base type and climbs until BaseType is Nothing.
            ' At each level, a SimCore property matched case-insensitively, public or non-public,
            ' is set to this same core, so base-class code reading SimCore sees the instance
            ' created here.
            Dim TP As Type = Me.GetType
            Dim AT As Type = TP.BaseType
            While Not AT Is Nothing
                Dim FInfo As System.Reflection.PropertyInfo = AT.GetProperty("SimCore", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or
                                                                                 System.Reflection.BindingFlags.Instance Or
                                                                                 System.Reflection.BindingFlags.IgnoreCase)

                If Not FInfo Is Nothing Then
                    FInfo.SetValue(Me, SimCore, Nothing)
                End If
                AT = AT.BaseType
            End While

            ' Copies each registered port into the inherited member of the same name. The string
            ' must equal the name used in the core constructor.
            Me.D3in_Con_PDI_Version = SimCore.GetInPorts("D3in_Con_PDI_Version") 'D3in_Con_PDI_Version()
            Me.D4in_Con_Checksum_Data = SimCore.GetInPorts("D4in_Con_Checksum_Data") 'D4in_Con_Checksum_Data()
            Me.d50out_PDI_Connection_State = SimCore.GetOutPorts("d50out_PDI_Connection_State") 'd50out_PDI_Connection_State()
            Me.d60out_PDI_Close_Reason = SimCore.GetOutPorts("d60out_PDI_Close_Reason") 'd60out_PDI_Close_Reason()
            Me.P1inout = SimCore.GetInOutPorts("P1inout") 'P1inout()
            ' Each in-out port only accepts inputs whose signal identifier is listed. P1inout
            ' accepts four, p2inout two and p3inout one.
            Me.P1inout.AddAllowedInputSignal("ffab9839-b01c-4c4b-8d8a-c59ad8f2ca05") 'F_SCI_Specific
            Me.P1inout.AddAllowedInputSignal("8a06f369-7e07-4a25-a713-b731c808b2c4") 'EST_SCI_GEN<EST_SCI_GEN/SCI_GEN
            Me.P1inout.AddAllowedInputSignal("8d96e6cf-5511-4450-aeb0-86dbede3f6e2") 'SCI_GEN
            Me.P1inout.AddAllowedInputSignal("3e43cdab-a35d-4ef9-b090-a453a6873278") 'F_SCI_SPECIFIC<SCI_GEN/F_SCI_Specific
            Me.p2inout = SimCore.GetInOutPorts("p2inout") 'p2inout()
            Me.p2inout.AddAllowedInputSignal("6bd30c55-f317-47f1-8b1e-1b6becf9e5a8") 'EST_SCI_GEN
            Me.p2inout.AddAllowedInputSignal("0b73073d-dcf9-458f-9a7f-c51766c5590c") 'EST_SCI_GEN<EST_SCI_GEN/SCI_GEN
            Me.p3inout = SimCore.GetInOutPorts("p3inout") 'p3inout()
            Me.p3inout.AddAllowedInputSignal("b457fc19-ab60-4795-b1d9-72d745b4e721") 'F_SCI_SPECIFIC
            Me.T10in_SCP_Connection_Terminated = SimCore.GetInPorts("T10in_SCP_Connection_Terminated") 'T10in_SCP_Connection_Terminated()
            Me.T12out_Terminate_SCP_Connection = SimCore.GetOutPorts("T12out_Terminate_SCP_Connection") 'T12out_Terminate_SCP_Connection()
            Me.T20in_Protocol_Error = SimCore.GetInPorts("T20in_Protocol_Error") 'T20in_Protocol_Error()
            Me.T21in_Formal_Telegram_Error = SimCore.GetInPorts("T21in_Formal_Telegram_Error") 'T21in_Formal_Telegram_Error()
            Me.T22in_Content_Telegram_Error = SimCore.GetInPorts("T22in_Content_Telegram_Error") 'T22in_Content_Telegram_Error()
            Me.T5in_SCP_Connection_Established = SimCore.GetInPorts("T5in_SCP_Connection_Established") 'T5in_SCP_Connection_Established()

        End If
        Return SimCore
    End Function

    ''' <summary>
    ''' Shown in the designer under the SySim category. Its default joins the class name and its
    ''' base type name with a colon.
    ''' </summary>
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "F_SCI_Gen:F_SCI_EfeS_Sec"
    'End of Dummy IsimDevice
    'AdvanceTo Gibt die Verstrichende Zeit an. Ist immer 0 und verändert nichts
    Private LastScanTime As TimeSpan 'Variable für Zeitberechnung

    ''' <summary>
    ''' Handles the core's advance event. A fresh Duration is built on each call and passed with Tm
    ''' to SMQueueStep, so no duration object is shared between steps.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim dur As New SMSupport.Duration
        SMQueueStep(Tm, dur)
    End Sub
    ''' <summary>
    ''' SMGInitialize(False) runs when the simulation starts and SMGTerminate when it ends. Both run
    ''' only after GetSimCore has attached these handlers.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)

    End Sub
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub

End Class
End Namespace
