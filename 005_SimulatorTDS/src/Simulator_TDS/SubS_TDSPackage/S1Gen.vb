' Wraps a simulation package primitive as a device for the simulation framework. GetSimCore builds
' the device core on first call, pushes that core into each base class that exposes a SimCore
' property, and then binds this object's port fields to the core's named ports. After that, the
' core's events drive the state machine: simulation start initializes it, each time advance queues
' a step, and simulation end terminates it. GetSimCore must run before any events can arrive,
' because the event handlers attach only when SimCore is assigned.
Imports System.ComponentModel
Imports SMSupport
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage

<ToolboxItem(True)> _
Public Class S1Gen
    Inherits Simulation_Package.S_SCI_EfeS_Prim
    Implements OISimDevice

#Region "Control UI Properties"

    ''' <summary>
    ''' Declared WithEvents, so assigning it in GetSimCore attaches the Handles subs below; while it
    ''' is Nothing, no simulation events are received.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

    <Category("SySim")>
    <Description("Control Tooltip")>
    Public Property SySimTooltip As String = "S1Gen:S_SCI_EfeS_Prim"

    Private LastScanTime As TimeSpan

#End Region

#Region "Control Propeties"

#End Region

#Region "Control Events"
#End Region

#Region "Constructors"
#End Region

#Region "OISimDevice"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore

        ' The core is created only once; later calls return the same instance, so the port binding
        ' below runs a single time per object.
        If SimCore Is Nothing Then
            SimCore = New S1Gen_S_SCI_EfeS_Prim_In_SubS_TDS("SubS_TDS.S1Gen", Me)

            ' Starts at the immediate base type and walks up to Object. At each level it looks up
            ' SimCore case-insensitively, including non-public members, and sets any match, so
            ' base-class code shares this core.
            Dim BaseTypeHierarchy As Type = Me.GetType.BaseType
            While BaseTypeHierarchy IsNot Nothing

                Dim PropertySimEngine As System.Reflection.PropertyInfo
                PropertySimEngine = BaseTypeHierarchy.GetProperty("SimCore",
                    System.Reflection.BindingFlags.Instance Or
                    System.Reflection.BindingFlags.Public Or
                    System.Reflection.BindingFlags.NonPublic Or
                    System.Reflection.BindingFlags.IgnoreCase)
                If PropertySimEngine IsNot Nothing Then
                    PropertySimEngine.SetValue(Me, SimCore, Nothing)
                End If
                BaseTypeHierarchy = BaseTypeHierarchy.BaseType
            End While

            ' Ports are looked up by name, so each string must match the name the core registered.
            Me.D2in_Con_tmax_PDI_Connection = SimCore.GetInPorts("D2in_Con_tmax_PDI_Connection")
            Me.D39in_Con_Last_PDI_Version = SimCore.GetInPorts("D39in_Con_Last_PDI_Version")
            Me.D3in_Con_PDI_Version = SimCore.GetInPorts("D3in_Con_PDI_Version")
            Me.D4in_Con_Checksum_Data = SimCore.GetInPorts("D4in_Con_Checksum_Data")

            Me.d50out_PDI_Connection_State = SimCore.GetOutPorts("d50out_PDI_Connection_State")
            Me.d60out_PDI_Close_Reason = SimCore.GetOutPorts("d60out_PDI_Close_Reason")

            Me.P1inout = SimCore.GetInOutPorts("P1inout")
            ' Restricts the input signals the in/out port accepts to the identifiers listed here.
            Me.P1inout.AddAllowedInputSignal("98271aba-44ee-4a93-bb41-b93b4051d9ea")
            Me.P1inout.AddAllowedInputSignal("43d2568f-f9e5-4e3f-b652-23542d4d1205")
            Me.P1inout.AddAllowedInputSignal("75d93039-5486-4c1e-9d35-9a6158c91822")
            Me.P1inout.AddAllowedInputSignal("af0ad5d1-8890-45db-8b0d-e0d28adf54ba")
            Me.P1inout.AddAllowedInputSignal("b83e8378-4f8a-4dbd-acd7-1ea862a10b1e")
            Me.P1inout.AddAllowedInputSignal("59f44418-b2ea-4434-a5dc-da0f853a262b")

            Me.T10in_SCP_Connection_Terminated = SimCore.GetInPorts("T10in_SCP_Connection_Terminated")
            Me.T12out_Terminate_SCP_Connection = SimCore.GetOutPorts("T12out_Terminate_SCP_Connection")
            Me.T20in_Protocol_Error = SimCore.GetInPorts("T20in_Protocol_Error")
            Me.T21in_Formal_Telegram_Error = SimCore.GetInPorts("T21in_Formal_Telegram_Error")
            Me.T22in_Content_Telegram_Error = SimCore.GetInPorts("T22in_Content_Telegram_Error")
            Me.T44in_Initiate_Maintenance = SimCore.GetInPorts("T44in_Initiate_Maintenance")
            Me.T45in_Reset_Severe_Error = SimCore.GetInPorts("T45in_Reset_Severe_Error")
            Me.T46out_Con_Other_PDI_Version_Request = SimCore.GetOutPorts("T46out_Con_Other_PDI_Version_Request")
            Me.T47in_Con_Other_PDI_Version_Available = SimCore.GetInPorts("T47in_Con_Other_PDI_Version_Available")
            Me.T48in_Disable_Or_Disconnect_PDI_EfeS = SimCore.GetInPorts("T48in_Disable_Or_Disconnect_PDI_EfeS")
            Me.T49in_Enable_Or_Connect_PDI_EfeS = SimCore.GetInPorts("T49in_Enable_Or_Connect_PDI_EfeS")
            Me.T5in_SCP_Connection_Established = SimCore.GetInPorts("T5in_SCP_Connection_Established")
            Me.T6out_Establish_SCP_Connection = SimCore.GetOutPorts("T6out_Establish_SCP_Connection")
        End If

        Return SimCore

    End Function

    ''' <summary>
    ''' Each time advance passes the target time, together with a newly created Duration, to
    ''' SMQueueStep.
    ''' </summary>
    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim Ex As New Duration
        Call SMQueueStep(Tm, Ex)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        ' Runs on simulation start and initializes the state machine, passing False.
        Call SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        Call SMGTerminate()
    End Sub

#End Region

End Class
End Namespace
