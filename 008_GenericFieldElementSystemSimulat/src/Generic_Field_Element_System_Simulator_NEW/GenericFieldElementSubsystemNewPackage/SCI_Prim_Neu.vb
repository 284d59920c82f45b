' Wraps the S_SCI_EfeS_Prim state machine as a simulator device. On its first call, GetSimCore
' creates the device core, hands that same core to every base type declaring a SimCore property,
' and fills the inherited port fields by looking each port up by name. The core's events then
' drive the state machine: simulation start initializes it, each time advance queues a step, and
' simulation end terminates it. These handlers are attached through the WithEvents field, so none
' of them runs until GetSimCore has assigned SimCore.
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile
Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
<ToolboxItem(True)>
Public Class SCI_Prim_Neu
    Inherits S_SCI_EfeS_Prim
    Implements OISimDevice

#Region "SySimStuff"
    Public Sub New()
        ' Sets the backing field of the SySimTooltip auto-property to the device name and its base
        ' type, separated by a colon.
        _SySimTooltip = "SCI-Prim_Neu:S_SCI_EfeS_Prim"
    End Sub
    Protected WithEvents SimCore As OSimDeviceCore


    <Category("SySim"),
    Description("Control Tooltip")>
    Public Property SySimTooltip As String

    ''' <summary>
    ''' Later calls skip the block and return the cached core, so port fields and allowed signals
    ''' are set up once per instance.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' Other cores pass this name string to GetAllSimCoreNamed when they bind to this
            ' device, as the SCI_Sec_NEU core does for P1inout.
            SimCore = New SCI_Prim_Neu_S_SCI_EfeS_Prim_In_GenericFieldElementSubsystemNew("GenericFieldElementSubsystemNew.SCI_Prim_Neu", Me)

            ' Starts at the immediate base type and climbs to Object. At each level, a SimCore
            ' property of any visibility, matched without regard to case, receives this core, so
            ' base class code works on the same instance.
            Dim CurrentType = Me.GetType
            While (CurrentType.BaseType IsNot Nothing)
                Dim SimCoreProperty = CurrentType.BaseType.GetProperty("SimCore", Reflection.BindingFlags.Instance +
                                     Reflection.BindingFlags.Public + Reflection.BindingFlags.NonPublic + Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore)
                End If
                CurrentType = CurrentType.BaseType
            End While
            ' Each name must match a port the core registered; the fields being filled are
            ' declared in the base type.
            D2in_Con_tmax_PDI_Connection = SimCore.GetInPorts("D2in_Con_tmax_PDI_Connection")
            D39in_Con_Last_PDI_Version = SimCore.GetInPorts("D39in_Con_Last_PDI_Version")
            D3in_Con_PDI_Version = SimCore.GetInPorts("D3in_Con_PDI_Version")
            D4in_Con_Checksum_Data = SimCore.GetInPorts("D4in_Con_Checksum_Data")
            d50out_PDI_Connection_State = SimCore.GetOutPorts("d50out_PDI_Connection_State")
            d60out_PDI_Close_Reason = SimCore.GetOutPorts("d60out_PDI_Close_Reason")
            P1inout = SimCore.GetInOutPorts("P1inout")
            ' Registers the six signal ids that P1inout is set to accept.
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

    Private LastScanTime As TimeSpan
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        ' Converts the framework time to the state machine's time type and queues a step at that
        ' time with a newly constructed Duration.
        SMQueueStep(CType(Tm, SMSupport.Time), New SMSupport.Duration())
        Return
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
        Return
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
#End Region

End Class
End Namespace
