' Provides the simulation device for S1Gen, so the SySim framework can drive it through a device
' core. GetSimCore builds that core once and hands the same instance to every base type that
' exposes a SimCore property. It then fetches each named port from the core into this object's
' port fields and registers the signals the in/out port may receive. Because SimCore is declared
' WithEvents, assigning it in GetSimCore is what connects the three handlers at the end, so
' GetSimCore must run before any advance, start or end event can reach this device.
Option Strict On
Option Explicit On

Imports System.Diagnostics
Imports System.ComponentModel
Imports System.Math
Imports System.Reflection
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage

''' <summary>
''' ToolBoxItem(True) lets design-time tools offer this class as a toolbox item, so it can be placed
''' on a design surface.
''' </summary>
<ToolBoxItem(True)> _
 Public Class S1Gen
    Inherits Simulation_Package.S_SCI_EfeS_Prim

    Implements OISimDevice

    ''' <summary>
    ''' DebuggerBrowsable hides the field from debugger variable windows. WithEvents makes the
    ''' Handles clauses below subscribe to whichever core is assigned here, and unsubscribe when it
    ''' is replaced.
    ''' </summary>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)> _
                               Protected WithEvents SimCore As OSimDeviceCore

    ''' <summary>
    ''' Backing value for SySimTooltip, which a property grid shows under the SySim category with
    ''' the given description; it starts as the device name followed by its base class name.
    ''' </summary>
    Dim _SySimTooltip As String = "S1Gen:S_SCI_EfeS_Prim"
    <Category("SySim")> _
   <Description("Control Tooltip")> _
       Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    ''' <summary>
    ''' Creates the core only while SimCore is Nothing, so later calls return the cached instance
    ''' and skip the port lookups and signal registrations.
    ''' </summary>
    Public Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore

        If SimCore Is Nothing Then
            ' The core's constructor creates every port that the lookups below request by name, so
            ' the core must exist before any GetInPorts or GetOutPorts call.
            SimCore = New S1Gen_S_SCI_EfeS_Prim_In_SubS_TDS("SubS_TDS.S1Gen", Me)

            Dim TP As Type = Me.GetType
            Dim BT As Type = TP.BaseType
            Dim Prop As PropertyInfo
            ' The walk starts at the base type because SimCore in this class is a field, not a
            ' property. The lookup is case-insensitive and includes non-public members. Without
            ' DeclaredOnly, an inherited property is found again at each lower level and receives
            ' the same core each time.
            Do Until BT Is Nothing
                Prop = BT.GetProperty("SimCore", BindingFlags.Instance Or BindingFlags.IgnoreCase Or BindingFlags.Public Or BindingFlags.NonPublic)
                If Not Prop Is Nothing Then
                    Prop.SetValue(Me, SimCore, Nothing)
                End If
                BT = BT.BaseType
            Loop
                
            ' Each lookup casts to an exact generic port type. That type must equal the one the
            ' matching nested port class in the core inherits, otherwise CType throws
            ' InvalidCastException; for example, Integer here matches
            ' InputPort_D2in_Con_tmax_PDI_Connection.
            D2in_Con_tmax_PDI_Connection = CType(SimCore.GetInPorts("D2in_Con_tmax_PDI_Connection"), OInputPort (Of Integer))
            
            D39in_Con_Last_PDI_Version = CType(SimCore.GetInPorts("D39in_Con_Last_PDI_Version"), OInputPort (Of Boolean))
            
            D3in_Con_PDI_Version = CType(SimCore.GetInPorts("D3in_Con_PDI_Version"), OInputPort (Of String))
            
            D4in_Con_Checksum_Data = CType(SimCore.GetInPorts("D4in_Con_Checksum_Data"), OInputPort (Of String))
            
            d50out_PDI_Connection_State = CType(SimCore.GetOutPorts("d50out_PDI_Connection_State"), OOutputPort (Of String))
            
            d60out_PDI_Close_Reason = CType(SimCore.GetOutPorts("d60out_PDI_Close_Reason"), OOutputPort (Of String))
            
            P1inout = CType(SimCore.GetInOutPorts("P1inout"), OInputOutputPort (Of Simulation_Package.SCI_GEN))
            ' Registers six signal identifiers that the in/out port accepts as input. To add or
            ' drop a signal kind on P1inout, edit this list.
            P1inout.AddAllowedInputSignal("98271aba-44ee-4a93-bb41-b93b4051d9ea")
            P1inout.AddAllowedInputSignal("43d2568f-f9e5-4e3f-b652-23542d4d1205")
            P1inout.AddAllowedInputSignal("75d93039-5486-4c1e-9d35-9a6158c91822")
            P1inout.AddAllowedInputSignal("af0ad5d1-8890-45db-8b0d-e0d28adf54ba")
            P1inout.AddAllowedInputSignal("b83e8378-4f8a-4dbd-acd7-1ea862a10b1e")
            P1inout.AddAllowedInputSignal("59f44418-b2ea-4434-a5dc-da0f853a262b")
            
            T10in_SCP_Connection_Terminated = CType(SimCore.GetInPorts("T10in_SCP_Connection_Terminated"), OInputPort (Of EULYNX_Profile.Data_Types.PulsedIn))
            
            T12out_Terminate_SCP_Connection = CType(SimCore.GetOutPorts("T12out_Terminate_SCP_Connection"), OOutputPort (Of EULYNX_Profile.Data_Types.PulsedOut))
            
            T20in_Protocol_Error = CType(SimCore.GetInPorts("T20in_Protocol_Error"), OInputPort (Of EULYNX_Profile.Data_Types.PulsedIn))
            
            T21in_Formal_Telegram_Error = CType(SimCore.GetInPorts("T21in_Formal_Telegram_Error"), OInputPort (Of EULYNX_Profile.Data_Types.PulsedIn))
            
            T22in_Content_Telegram_Error = CType(SimCore.GetInPorts("T22in_Content_Telegram_Error"), OInputPort (Of EULYNX_Profile.Data_Types.PulsedIn))
            
            T44in_Initiate_Maintenance = CType(SimCore.GetInPorts("T44in_Initiate_Maintenance"), OInputPort (Of EULYNX_Profile.Data_Types.PulsedIn))
            
            T45in_Reset_Severe_Error = CType(SimCore.GetInPorts("T45in_Reset_Severe_Error"), OInputPort (Of EULYNX_Profile.Data_Types.PulsedIn))
            
            T46out_Con_Other_PDI_Version_Request = CType(SimCore.GetOutPorts("T46out_Con_Other_PDI_Version_Request"), OOutputPort (Of EULYNX_Profile.Data_Types.PulsedOut))
            
            T47in_Con_Other_PDI_Version_Available = CType(SimCore.GetInPorts("T47in_Con_Other_PDI_Version_Available"), OInputPort (Of EULYNX_Profile.Data_Types.PulsedIn))
            
            T48in_Disable_Or_Disconnect_PDI_EfeS = CType(SimCore.GetInPorts("T48in_Disable_Or_Disconnect_PDI_EfeS"), OInputPort (Of EULYNX_Profile.Data_Types.PulsedIn))
            
            T49in_Enable_Or_Connect_PDI_EfeS = CType(SimCore.GetInPorts("T49in_Enable_Or_Connect_PDI_EfeS"), OInputPort (Of EULYNX_Profile.Data_Types.PulsedIn))
            
            T5in_SCP_Connection_Established = CType(SimCore.GetInPorts("T5in_SCP_Connection_Established"), OInputPort (Of EULYNX_Profile.Data_Types.PulsedIn))
            
            T6out_Establish_SCP_Connection = CType(SimCore.GetOutPorts("T6out_Establish_SCP_Connection"), OOutputPort (Of EULYNX_Profile.Data_Types.PulsedOut))
            
        End If
        ' Returns the field rather than the local path above, so the first call and every later
        ' call give back the same core.
        Return Me.SimCore

    End Function


    Dim LastScanTime As TimeSpan
    ''' <summary>
    ''' Runs on each time advance raised by the core. The CType from TimeSpan to SMSupport.Time
    ''' depends on a conversion that SMSupport.Time defines. A new Duration is created for every
    ''' step, and nothing here reads it after SMQueueStep returns.
    ''' </summary>
    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo

        Dim ActualDuration As New SMSupport.Duration
        SMQueueStep(CType(Tm, SMSupport.Time), ActualDuration)
        'TopGen Code
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        ' Runs when the core signals that the simulation has started, before any time advance in
        ' that run is handled here.
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        ' Runs when the core signals that the simulation has ended; SMGTerminate is the
        ' counterpart of the SMGInitialize call made at start.
        SMGTerminate()
    End Sub

End Class

End Namespace
