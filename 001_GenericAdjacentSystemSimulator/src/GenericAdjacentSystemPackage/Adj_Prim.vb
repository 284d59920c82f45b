' Defines a simulation device for the Adj_Prim model and the simulation core that carries its
' ports. Adj_Prim.GetSimCore creates the core on first use and passes itself as the owner. The
' core's constructor builds every named port, and GetSimCore then looks each port up by that same
' name and stores it on the device. Bind, given an error list, links the core's output and in-out
' ports to other cores found by name on the simulation master. Once the core exists, its advance,
' start and end events reach the device's handlers through the WithEvents field.
Imports System.Reflection
Imports System.ComponentModel
Imports SMSupport
Imports SySimFWK
Namespace GenericAdjacentSystemPackage 
''' <summary>
''' Simulation core paired with one Adj_Prim device. It owns that device's ports and connects them
''' to other cores by registered name.
''' </summary>
Public Class Adj_Prim_S_SCI_Adj_Prim_In_GenericAdjacentSystem
	Inherits OSimDeviceCore
    ''' <summary>
    ''' Errors from every BindPort and BindIOPort call go into ErrList, so one call can report
    ''' several failed links instead of stopping at the first.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim Core As OSimDeviceCore = Nothing
        ' UnBind runs before any port is bound, so each call to Bind makes every link below
        ' afresh.
        MyBase.UnBind()

        ' Each loop binds to every core registered under the given name. With no match the loop
        ' body never runs and the port stays unconnected; with several matches one local port is
        ' linked to each of them.
        For Each Core In GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.SCI_Prim_D50X")
            ' Connects this core's D50out_PDI_Connection_State port to the port named "inp" on the
            ' matched core. The loops for d60out, T27out and T6out follow the same pattern.
            BindPort(Core, "D50out_PDI_Connection_State",  "inp", ErrList)
        Next
        For Each Core In GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.D60out_PDI_Impermissible_Reason")
            BindPort(Core, "d60out_PDI_Close_Reason",  "inp", ErrList)
        Next
        For Each Core In GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.Adj_Sec")
            ' In-out link whose port name is the same on both ends, unlike the Help1 link below.
            BindIOPort(Core, "P1inout", "P1inout", ErrList)
        Next
        For Each Core In GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.Help1")
            ' Links the local "p2inout" port to a port spelled "p1inout" on the Help1 core. The
            ' names differ and the case matters to the lookup, so both strings must match the
            ' ports as they are actually named.
            BindIOPort(Core, "p2inout", "p1inout", ErrList)
        Next
        For Each Core In GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.SCI_Prim_T27X")
            BindPort(Core, "T27out_Check_Sec_Status",  "inp", ErrList)
        Next
        For Each Core In GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.SCI_Prim_T6X")
            BindPort(Core, "T6out_Establish_SCP_Connection",  "inp", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' N is the core's registered name and D is the owning device; note that they reach the base
    ''' constructor in the reverse order. D is passed on to port constructors that take an Adj_Prim,
    ''' so it must really be an Adj_Prim instance; GetSimCore passes Me, which satisfies this.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As S_SCI_Adj_Prim)
        MyBase.New(D, N)
        SetStudioId("624ae654-4ffc-46ae-a339-fd4eae1b1a29")
        ' This section defines the port objects, assigning a containing
        ' simulation device instance and, if required, an owning device
        Dim tmpPortObject As Object
        ' The port object is not kept in a variable here. GetSimCore later fetches it from the
        ' core by this name string, so the name given here must match the one used there exactly.
        tmpPortObject = New InputPort_D2in_Con_tmax_PDI_Connection("D2in_Con_tmax_PDI_Connection", Me, D)
        tmpPortObject.SetStudioId("6aaf49b5-94f7-4c45-aadd-1fcd8cdef5d7")
        tmpPortObject = New InputPort_D3in_Con_PDI_Version("D3in_Con_PDI_Version", Me, D)
        tmpPortObject.SetStudioId("2836186a-2dbe-4c15-aecc-1531b7fb9f71")
        tmpPortObject = New InputPort_D4in_Con_Checksum_Data("D4in_Con_Checksum_Data", Me, D)
        tmpPortObject.SetStudioId("e10892a0-b8fa-4e8a-a52b-e9338cc0bda1")
        tmpPortObject = New OutputPort_D50out_PDI_Connection_State("D50out_PDI_Connection_State", Me, D)
        tmpPortObject.SetStudioId("625877bd-ad1e-460b-80d2-2fe666f7b3bc")
        tmpPortObject = New OutputPort_d60out_PDI_Close_Reason("d60out_PDI_Close_Reason", Me, D)
        tmpPortObject.SetStudioId("bae9d0f5-891d-4e6c-8452-154b62ea4c16")
        tmpPortObject = New InputOutputPort_P1inout("P1inout", Me, D)
        tmpPortObject.SetStudioId("9c697974-f8d2-4646-aa03-d9b52852911d")
        tmpPortObject = New InputOutputPort_p2inout("p2inout", Me, D)
        tmpPortObject.SetStudioId("cc7f0fc0-6566-40ae-9e3c-6283e623b066")
        tmpPortObject = New InputPort_T10in_SCP_Connection_Terminated("T10in_SCP_Connection_Terminated", Me, D)
        tmpPortObject.SetStudioId("04f3ae15-f1de-4bc2-8dcf-c03b4b502c33")
        tmpPortObject = New InputPort_T20in_Protocol_Error("T20in_Protocol_Error", Me, D)
        tmpPortObject.SetStudioId("8dc46030-09a5-496b-8e02-72faf22d37a6")
        tmpPortObject = New InputPort_T21in_Formal_Telegram_Error("T21in_Formal_Telegram_Error", Me, D)
        tmpPortObject.SetStudioId("753111d3-741b-4760-ad5b-f8d5d2fe0c3e")
        tmpPortObject = New InputPort_T22in_Content_Telegram_Error("T22in_Content_Telegram_Error", Me, D)
        tmpPortObject.SetStudioId("6ec690ce-9697-46d1-8311-e397cf38d01d")
        tmpPortObject = New InputPort_T25in_Sec_Status_Report_Complete("T25in_Sec_Status_Report_Complete", Me, D)
        tmpPortObject.SetStudioId("f99e9bce-94ac-4c62-b2c8-adbf94a129ae")
        tmpPortObject = New OutputPort_T27out_Check_Sec_Status("T27out_Check_Sec_Status", Me, D)
        tmpPortObject.SetStudioId("ef598e4a-497a-466b-918c-b2561955cdc4")
        tmpPortObject = New InputPort_T45in_Reset_Severe_Error("T45in_Reset_Severe_Error", Me, D)
        tmpPortObject.SetStudioId("b7590d3a-e8dd-462c-b56c-06c3e15a750a")
        tmpPortObject = New InputPort_T5in_SCP_Connection_Established("T5in_SCP_Connection_Established", Me, D)
        tmpPortObject.SetStudioId("38e43ba6-c7a2-4153-8ed4-ecdfcf62cecf")
        tmpPortObject = New OutputPort_T6out_Establish_SCP_Connection("T6out_Establish_SCP_Connection", Me, D)
        tmpPortObject.SetStudioId("26867e19-468f-4a2e-b8cf-23da5226c24d")

    End Sub
 
    ''' <summary>
    ''' Each nested class only fixes the data type of one port (Integer, String, a structured type,
    ''' or pulsed in/out) and passes the name, core and owner on to the generic base.
    ''' </summary>
    Public Class InputPort_D2in_Con_tmax_PDI_Connection
        Inherits OInputPort(Of Integer)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Adj_Prim)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D3in_Con_PDI_Version
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Adj_Prim)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D4in_Con_Checksum_Data
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Adj_Prim)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_D50out_PDI_Connection_State
        Inherits OOutputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Adj_Prim)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_d60out_PDI_Close_Reason
        Inherits OOutputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Adj_Prim)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputOutputPort_P1inout
        Inherits OInputOutputPort(Of PDI_GEN_ADJ)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Adj_Prim)
            MyBase.New(N, Core, PortOwner)
            ' Both in-out ports mark themselves as conjugated and ask for that to be checked, so
            ' the side of each link is taken into account when the port is bound.
            SetNeedsConjugatedCheck(True)
            SetConjugated(True)
        End Sub
    End Class

    Public Class InputOutputPort_p2inout
        Inherits OInputOutputPort(Of SCI_AdjS_Prim_Specific)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Adj_Prim)
            MyBase.New(N, Core, PortOwner)
            SetNeedsConjugatedCheck(True)
            SetConjugated(True)
        End Sub
    End Class

    Public Class InputPort_T10in_SCP_Connection_Terminated
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Adj_Prim)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T20in_Protocol_Error
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Adj_Prim)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T21in_Formal_Telegram_Error
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Adj_Prim)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T22in_Content_Telegram_Error
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Adj_Prim)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T25in_Sec_Status_Report_Complete
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Adj_Prim)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_T27out_Check_Sec_Status
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Adj_Prim)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T45in_Reset_Severe_Error
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Adj_Prim)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T5in_SCP_Connection_Established
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Adj_Prim)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_T6out_Establish_SCP_Connection
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Adj_Prim)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class

<ToolboxItem(True)> _
Public Partial Class Adj_Prim
    Inherits S_SCI_Adj_Prim
    Implements OISimDevice

#Region "SySim Device Implementation"
    ' Devices simulated in SySim are assigned one or more simulation objects 
    ' of type 'OSimCoreBase', or a derived type.  These are assigned by accessing 
    ' the Property : SimCores
    '
    ' In the example we define below property which holds the simulation core 
    ' instance for this object.  Missing cores of a given type are added in
    ' the FixedupSimObjects function using derived types. FixedupSimObjects
    ' is called by the default Classes "GetSimCore" function.  In models with
    ' more than one core, an alternative mechanism needs to be used.
    Protected WithEvents SimCore As OSimDeviceCore 


    ''' <summary>
    ''' Shown in the designer under the "SySim" category. Its default text is set through the
    ''' backing field in the constructor.
    ''' </summary>
    <System.ComponentModel.Category("SySim")> _
    <System.ComponentModel.Description("Control Tooltip")> _
    Public Property SySimTooltip As String

    ''' <summary>
    ''' Creates the core lazily, on the first call only. Later calls return the same instance, so
    ''' ports, allowed signals and event hookups are set up once per device.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        'This function provides the simulation engine with access to the simulation object that
        'actually implements (contains the code/logic) of this instance of a simulation Device.
        If SimCore Is Nothing Then
            ' Assigning the WithEvents field is what attaches the OnAdvanceTo, OnSimulationStart
            ' and OnSimulationEnd handlers below to this core.
            SimCore = New Adj_Prim_S_SCI_Adj_Prim_In_GenericAdjacentSystem("GenericAdjacentSystem.Adj_Prim", Me) 
            Dim ThisType As Type = Me.GetType
            ' Starts from the base type, so Adj_Prim's own type is skipped. The search is
            ' case-insensitive and includes non-public properties.
            Dim CurrentType As Type = ThisType.BaseType
            Do Until CurrentType Is Nothing
                Dim SimCoreProperty As PropertyInfo = CurrentType.GetProperty("SimCore", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.IgnoreCase)
                ' Each ancestor type that exposes a property named SimCore receives the same core
                ' instance. This keeps the base and derived levels pointing at one core rather
                ' than each creating its own.
                If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                CurrentType = CurrentType.BaseType
            Loop
            ' These port fields stay Nothing until GetSimCore has run once. Each lookup uses the
            ' name string given to the port in the core's constructor.
            D2in_Con_tmax_PDI_Connection = SimCore.GetInPorts("D2in_Con_tmax_PDI_Connection")
            D3in_Con_PDI_Version = SimCore.GetInPorts("D3in_Con_PDI_Version")
            D4in_Con_Checksum_Data = SimCore.GetInPorts("D4in_Con_Checksum_Data")
            D50out_PDI_Connection_State = SimCore.GetOutPorts("D50out_PDI_Connection_State")
            d60out_PDI_Close_Reason = SimCore.GetOutPorts("d60out_PDI_Close_Reason")
            P1inout = SimCore.GetInOutPorts("P1inout")
            ' P1inout is given five allowed input signal ids, while p2inout below is given only
            ' one.
            P1inout.AddAllowedInputSignal("98271aba-44ee-4a93-bb41-b93b4051d9ea")
            P1inout.AddAllowedInputSignal("43d2568f-f9e5-4e3f-b652-23542d4d1205")
            P1inout.AddAllowedInputSignal("59f44418-b2ea-4434-a5dc-da0f853a262b")
            P1inout.AddAllowedInputSignal("c465a7a2-8d11-4059-956f-5c6cde24c0e6")
            P1inout.AddAllowedInputSignal("75d93039-5486-4c1e-9d35-9a6158c91822")
            p2inout = SimCore.GetInOutPorts("p2inout")
            p2inout.AddAllowedInputSignal("80d8f189-fa6a-4db3-8959-b6512a22dfdb")
            T10in_SCP_Connection_Terminated = SimCore.GetInPorts("T10in_SCP_Connection_Terminated")
            T20in_Protocol_Error = SimCore.GetInPorts("T20in_Protocol_Error")
            T21in_Formal_Telegram_Error = SimCore.GetInPorts("T21in_Formal_Telegram_Error")
            T22in_Content_Telegram_Error = SimCore.GetInPorts("T22in_Content_Telegram_Error")
            T25in_Sec_Status_Report_Complete = SimCore.GetInPorts("T25in_Sec_Status_Report_Complete")
            T27out_Check_Sec_Status = SimCore.GetOutPorts("T27out_Check_Sec_Status")
            T45in_Reset_Severe_Error = SimCore.GetInPorts("T45in_Reset_Severe_Error")
            T5in_SCP_Connection_Established = SimCore.GetInPorts("T5in_SCP_Connection_Established")
            T6out_Establish_SCP_Connection = SimCore.GetOutPorts("T6out_Establish_SCP_Connection")
        End If 
        Return SimCore
    End Function

#End Region

    Private LastScanTime As TimeSpan

    Public Sub New()
        ' Accessor : Access to control tooltip.
        _SySimTooltip = "Adj_Prim:S_SCI_Adj_Prim"
    End Sub

    ''' <summary>
    ''' Handles the core's advance event. Tm is converted to the state-machine Time type and queued
    ''' with a default Duration, so every advance is handled as one queued step.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        'This Method is automatically called when the simulation is advanced.
        'This default logic simply calls the default Shm event handler
        ' which discretizes time and triggers the scan methods...
        Dim Dur As Duration = New Duration()
        SMQueueStep(CType(Tm, Time), Dur)
    End Sub
    ''' <summary>
    ''' Fires through SimCore, so it only runs once GetSimCore has created the core. The argument
    ''' False is passed straight to SMGInitialize.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        ' This Method is automatically called when the simulation is intitiailized
        SMGInitialize(False)
    End Sub
    ''' <summary>
    ''' Ends the state machine when the core signals the end of the simulation. Like the start
    ''' handler, it depends on SimCore having been assigned.
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        ' This Method is automatically when the simulation is ended
        SMGTerminate()
    End Sub
End Class

End Namespace
