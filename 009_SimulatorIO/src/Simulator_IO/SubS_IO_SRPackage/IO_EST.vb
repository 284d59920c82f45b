' Hooks an F_EST_EfeS state-machine component into the simulation framework through a device core.
' The core class creates its named, typed ports when constructed, and its Bind connects them to
' other cores found by name. IO_EST creates that core on its first GetSimCore call and hands it,
' through reflection, to a SimCore property on its base types. It then reads the ports back by
' name into its own members and registers the allowed input signals of the two in/out ports.
' Simulation start, advance and end events from the core then drive the state machine's
' initialize, step and terminate calls.
Imports SySimFWK
Imports SMSupport
Imports NEW_LS_Components
Imports EULYNX_Profile.Data_Types
Imports System.ComponentModel
Imports System.Runtime.CompilerServices

Namespace Simulator_IO.SubS_IO_SRPackage
Public Class IO_EST_F_EST_EfeS_In_SubS_IO_SR
	Inherits OSimDeviceCore 
	''' <summary>
	''' MyBase.UnBind runs first, so each call starts from the base's unbound state before any port
	''' is connected. Each loop binds to every core registered under that name, and none if there
	''' are none. Binding errors are passed to ErrList.
	''' </summary>
	Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
		MyBase.UnBind
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block0")
            BindPort(DestCore, "d51out_EST_EfeS_State", "d51in_EST_EfeS_State", ErrList)
        Next
        ' The d51out state output is bound twice: to Block0's d51in port above, and here to the
        ' "inp" port of the EST_EfeS_Gen core.
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.EST_EfeS_Gen")
            BindPort(DestCore, "d51out_EST_EfeS_State", "inp", ErrList)
        Next
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.EST_D52_SubSTD")
            BindPort(DestCore, "d52out_EST_EfeS_init_SubState", "inp", ErrList)
        Next
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_FS")
            BindIOPort(DestCore, "p2inout", "p2inout", ErrList)
        Next
        ' Unlike p2inout, whose two sides share one name, p3inout connects to a differently named
        ' "SMI_Gen" port on the SMI_IO core.
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.SMI_IO")
            BindIOPort(DestCore, "p3inout", "SMI_Gen", ErrList)
        Next
	End Sub 

	''' <summary>
	''' The base constructor takes the component D before the name N. Port is typed As Object so
	''' that one variable can hold every port type, which makes each SetStudioId call late-bound.
	''' Every name string here must match the names GetSimCore and Bind look up, or those lookups
	''' miss the port.
	''' </summary>
	Public Sub New (ByVal N As String , ByVal D As NEW_LS_Components.F_EST_EfeS )
		MyBase.New(D, N)
		SetStudioId("5de67ed5-0964-44d7-a8b7-ff1466aa3df7")
		Dim Port As Object = New InputPort_D20in_Con_MDM_Used("D20in_Con_MDM_Used", Me, D)
		Port.SetStudioId("4ac03099-a247-4054-a8da-8d8b141e3d38")
		Port = New InputPort_D21in_Con_tmax_No_Maintenence("D21in_Con_tmax_No_Maintenence", Me, D)
		Port.SetStudioId("91112786-30a6-4bb4-9909-c4431c15ea8c")
		Port = New OutputPort_d51out_EST_EfeS_State("d51out_EST_EfeS_State", Me, D)
		Port.SetStudioId("f12242b7-4f78-4e2b-8d17-fbdc79a27382")
		Port = New OutputPort_d52out_EST_EfeS_init_SubState("d52out_EST_EfeS_init_SubState", Me, D)
		Port.SetStudioId("00649ffe-2464-4e15-a0b0-994780d426dd")
		Port = New InputOutputPort_p2inout("p2inout", Me, D)
		Port.SetStudioId("2c818b06-efbe-4055-9096-75a8d1e88f8e")
		Port = New InputOutputPort_p3inout("p3inout", Me, D)
		Port.SetStudioId("1fd897e4-2e9c-4c66-8aaf-cc8956579089")
		Port = New InputPort_T1in_Power_On_Detected("T1in_Power_On_Detected", Me, D)
		Port.SetStudioId("3a48f181-aceb-4d55-9e31-a7dfdeed0345")
		Port = New InputPort_T2in_Power_Off_Detected("T2in_Power_Off_Detected", Me, D)
		Port.SetStudioId("8098c834-0817-4c41-ae84-38f8eba4abf6")
		Port = New InputPort_T3in_Reset("T3in_Reset", Me, D)
		Port.SetStudioId("6c29b649-6335-4900-bcc1-7daa07958cca")
		Port = New InputPort_T4in_Booted("T4in_Booted", Me, D)
		Port.SetStudioId("5120ebad-0327-483e-a676-4445745fefea")
		Port = New InputPort_T5in_SIL_Not_Fulfilled("T5in_SIL_Not_Fulfilled", Me, D)
		Port.SetStudioId("26f93af1-7b6f-4656-9eba-cc9f5896453c")
		Port = New InputPort_T7in_Invalid_Or_Missing_Basic_Data("T7in_Invalid_Or_Missing_Basic_Data", Me, D)
		Port.SetStudioId("91ee755e-7e6d-4493-97b4-29d6630cdb99")
	End Sub 

		''' <summary>
		''' Each nested port class only fixes the value type its port carries (Boolean, Int32,
		''' String, a signal type or PulsedIn) and passes the name, core and owner to the generic
		''' base.
		''' </summary>
		Public Class InputPort_D20in_Con_MDM_Used 
		Inherits OInputPort(Of Boolean)
		Public Sub New (ByVal N As String , Core as OSimDeviceCore , ByVal PortOwner As IO_EST )
			MyBase.New(N,Core,PortOwner)
		End Sub 
	End Class 
	
	Public Class InputPort_D21in_Con_tmax_No_Maintenence 
		Inherits OInputPort(Of Int32)
		Public Sub New (ByVal N As String , Core as OSimDeviceCore , ByVal PortOwner As IO_EST )
			MyBase.New(N,Core,PortOwner)
		End Sub 
	End Class 
	
	Public Class OutputPort_d51out_EST_EfeS_State 
		Inherits OOutputPort(Of String )
		Public Sub New (ByVal N As String , Core as OSimDeviceCore , ByVal PortOwner As IO_EST )
			MyBase.New(N,Core,PortOwner)
		End Sub 
	End Class 
	
	Public Class OutputPort_d52out_EST_EfeS_init_SubState 
		Inherits OOutputPort(Of String )
		Public Sub New (ByVal N As String , Core as OSimDeviceCore , ByVal PortOwner As IO_EST )
			MyBase.New(N,Core,PortOwner)
		End Sub 
	End Class 
	
	''' <summary>
	''' Both in/out ports ask for a conjugation check. p2inout is marked conjugated, and p3inout
	''' below is not.
	''' </summary>
	Public Class InputOutputPort_p2inout 
		Inherits OInputOutputPort(Of EST_SCI_GEN )
		Public Sub New (ByVal N As String , Core as OSimDeviceCore , ByVal PortOwner As IO_EST )
			MyBase.New(N,Core,PortOwner)
			SetNeedsConjugatedCheck(True)
			SetConjugated(True)
		End Sub 
	End Class 
	
	Public Class InputOutputPort_p3inout 
		Inherits OInputOutputPort(Of EST_SMI_GEN )
		Public Sub New (ByVal N As String , Core as OSimDeviceCore , ByVal PortOwner As IO_EST )
			MyBase.New(N,Core,PortOwner)
			SetNeedsConjugatedCheck(True)
			SetConjugated(False)
		End Sub 
	End Class 
	
	''' <summary>
	''' The T-prefixed inputs all carry PulsedIn values, unlike the D-prefixed inputs, which carry
	''' Boolean and Int32.
	''' </summary>
	Public Class InputPort_T1in_Power_On_Detected 
		Inherits OInputPort(Of PulsedIn )
		Public Sub New (ByVal N As String , Core as OSimDeviceCore , ByVal PortOwner As IO_EST )
			MyBase.New(N,Core,PortOwner)
		End Sub 
	End Class 
	
	Public Class InputPort_T2in_Power_Off_Detected 
		Inherits OInputPort(Of PulsedIn )
		Public Sub New (ByVal N As String , Core as OSimDeviceCore , ByVal PortOwner As IO_EST )
			MyBase.New(N,Core,PortOwner)
		End Sub 
	End Class 
	
	Public Class InputPort_T3in_Reset 
		Inherits OInputPort(Of PulsedIn )
		Public Sub New (ByVal N As String , Core as OSimDeviceCore , ByVal PortOwner As IO_EST )
			MyBase.New(N,Core,PortOwner)
		End Sub 
	End Class 
	
	Public Class InputPort_T4in_Booted 
		Inherits OInputPort(Of PulsedIn )
		Public Sub New (ByVal N As String , Core as OSimDeviceCore , ByVal PortOwner As IO_EST )
			MyBase.New(N,Core,PortOwner)
		End Sub 
	End Class 
	
	Public Class InputPort_T5in_SIL_Not_Fulfilled 
		Inherits OInputPort(Of PulsedIn )
		Public Sub New (ByVal N As String , Core as OSimDeviceCore , ByVal PortOwner As IO_EST )
			MyBase.New(N,Core,PortOwner)
		End Sub 
	End Class 
	
	Public Class InputPort_T7in_Invalid_Or_Missing_Basic_Data 
		Inherits OInputPort(Of PulsedIn )
		Public Sub New (ByVal N As String , Core as OSimDeviceCore , ByVal PortOwner As IO_EST )
			MyBase.New(N,Core,PortOwner)
		End Sub 
	End Class 
	
	
End Class ' IO_EST_F_EST_EfeS_In_SubS_IO_SR

<ToolboxItem(True)> _
Partial Public Class IO_EST
	Inherits  NEW_LS_Components.F_EST_EfeS 
	Implements OISimDevice 	
    ''' <summary>
    ''' WithEvents links the Handles clauses below to this field. They receive events only once
    ''' GetSimCore has assigned a core, so it must be called before the simulation starts.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore 
	
    ''' <summary>
    ''' Creates the core lazily, so every call after the first returns the same instance. Ports are
    ''' fetched and signals registered only inside this branch, so each runs once.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Simulator_IO.SubS_IO_SRPackage.IO_EST_F_EST_EfeS_In_SubS_IO_SR("SubS_IO_SR.IO_EST", Me)
            Dim T As Type = Me.GetType
            Dim BT As Type = T.BaseType
            ' Walks every base type up to Object and sets any property named SimCore on it. The
            ' match ignores case and includes non-public members, so code in base types sees the
            ' same core as this class.
            While Not BT Is Nothing
                Dim BP As System.Reflection.PropertyInfo = BT.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                If Not BP Is Nothing Then
                    BP.SetValue(Me, SimCore, Nothing)
                End If
                BT = BT.BaseType
            End While
        ' Port members are looked up by the exact names the core's constructor gave them.
        D20in_Con_MDM_Used = SimCore.GetInPorts("D20in_Con_MDM_Used")
        D21in_Con_tmax_No_Maintenence = SimCore.GetInPorts("D21in_Con_tmax_No_Maintenence")
        d51out_EST_EfeS_State = SimCore.GetOutPorts("d51out_EST_EfeS_State")
        d52out_EST_EfeS_init_SubState = SimCore.GetOutPorts("d52out_EST_EfeS_init_SubState")
        p2inout = SimCore.GetInOutPorts("p2inout")
        ' Four allowed input signal ids are registered on p2inout, and four more on p3inout below.
        p2inout.AddAllowedInputSignal("4cbf9fcc-c130-4977-9da7-78ce482af7e0")
        p2inout.AddAllowedInputSignal("d803971d-349b-416b-954b-4a23407817d3")
        p2inout.AddAllowedInputSignal("3f7ce166-2108-410d-8016-aa06ec1f935e")
        p2inout.AddAllowedInputSignal("f9c3330c-5b9a-46fc-b4d3-866c48edbe02")
        p3inout = SimCore.GetInOutPorts("p3inout")
        p3inout.AddAllowedInputSignal("0937d145-a58e-4ddd-886d-cb12fe5fd0eb")
        p3inout.AddAllowedInputSignal("a9926753-601e-4061-81e7-39f4d179e28f")
        p3inout.AddAllowedInputSignal("bc8e2ca2-2c25-4585-ba3b-ec695bccfc35")
        p3inout.AddAllowedInputSignal("00d06ee8-baf4-4b23-9d5a-05d4708efcf0")
        T1in_Power_On_Detected = SimCore.GetInPorts("T1in_Power_On_Detected")
        T2in_Power_Off_Detected = SimCore.GetInPorts("T2in_Power_Off_Detected")
        T3in_Reset = SimCore.GetInPorts("T3in_Reset")
        T4in_Booted = SimCore.GetInPorts("T4in_Booted")
        T5in_SIL_Not_Fulfilled = SimCore.GetInPorts("T5in_SIL_Not_Fulfilled")
        T7in_Invalid_Or_Missing_Basic_Data = SimCore.GetInPorts("T7in_Invalid_Or_Missing_Basic_Data")
        End If
        Return SimCore 
    End Function
     
#Region "Tooltip" 
    
    ''' <summary>
    ''' The default tooltip joins this class name and its base component name with a colon.
    ''' </summary>
    Private _SySimTooltip As String = "IO_EST:F_EST_EfeS"
	<Category("SySim"), Description("Control Tooltip")>
	Public Property SySimTooltip() As String 
        Get 
            Return _SySimTooltip 
        End Get 
        Set(ByVal Value As String )
            _SySimTooltip = Value 
        End Set 
    End Property 
	
#End Region
         
    Dim LastScanTime As TimeSpan 
	
    ''' <summary>
    ''' Every time the core advances to time Tm, one state-machine step is queued with a newly
    ''' created Duration.
    ''' </summary>
    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim D As New Duration 
        SMQueueStep(Tm, D)
    End Sub
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart 
        ' The state machine is initialized with False each time a simulation starts.
        SMGInitialize(False) 
    End Sub 
  
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd 
        ' Terminates the state machine when the simulation ends, which closes the cycle opened in
        ' OnSimulationStart.
        SMGTerminate
    End Sub 

     
End Class 

End Namespace
