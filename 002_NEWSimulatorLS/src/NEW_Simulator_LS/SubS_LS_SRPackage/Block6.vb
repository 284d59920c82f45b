' Links the F_Control_Luminosity behaviour to the SySim simulation framework as the device
' SubS_LS_SR.Block6. Block6 is the designer-facing device. Its first GetSimCore call creates a
' Block6_F_Control_Luminosity_In_SubS_LS_SR core, whose constructor makes six input and two output
' ports, and then fetches those ports by name into the inherited port members. Bind on the core
' connects the D9out luminosity output to three named cores and the T5out output to one. The
' core's start, advance and end events then drive the inherited state machine through Block6's
' handlers.
Imports SMSupport
Imports SySimFWK
Imports SySimFWK.OSimDeviceCore
Imports Simulation_Package
Imports System.ComponentModel

Namespace NEW_Simulator_LS.SubS_LS_SRPackage
'This is the classes which inherits from the features of the F_Control_Luminosity.
'This is the generated file. 
'You can modify any section of this file between the AUTO_CODE_EXCLUDE_START and AUTO_CODE_EXCLUDE_END tagged sections. If your have to do modifications outside of the excluded sections, it will be lost when re-generating code.

Public Class Block6_F_Control_Luminosity_In_SubS_LS_SR
	Inherits OSimDeviceCore
	''' <summary>
	''' UnBind runs before any BindPort call, so each Bind rebuilds this core's links instead of
	''' adding to the earlier ones. D9out_Set_Luminosity is bound in three loops, so a single output
	''' can feed Block7, Block8 and the core named after the port itself. Cores are found by exact
	''' registered name; a name with no registered core binds nothing, and ErrList is handed to
	''' every BindPort call.
	''' </summary>
	Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
	'/~AUTO_CODE_EXCLUDE_START~\
	Dim dto As OSimDeviceCore = Nothing
		UnBind()
		' Feeds the luminosity setting into Block7's d9in_Set_Luminosity port.
		For Each dto In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Block7")
			BindPort(dto,"D9out_Set_Luminosity","d9in_Set_Luminosity",ErrList)
		Next
		' The same output goes to Block8, under a different input name there:
		' D9in_Sensed_Luminosity.
		For Each dto In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Block8")
			BindPort(dto,"D9out_Set_Luminosity","D9in_Sensed_Luminosity",ErrList)
		Next
		' The target core here carries the output port's own name and takes the value on a port
		' called inp.
		For Each dto In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.D9out_Set_Luminosity")
			BindPort(dto,"D9out_Set_Luminosity","inp",ErrList)
		Next
		' Routes the pulsed SIL_Not_Fulfilled output to the inp port of the core registered as
		' Out_BL3_T8.
		For Each dto In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Out_BL3_T8")
			BindPort(dto,"T5out_SIL_Not_Fulfilled","inp",ErrList)
		Next
	'/~AUTO_CODE_EXCLUDE_END~\
	End Sub
	''' <summary>
	''' N is the core's device name and D the owning Block6; MyBase.New receives them in the reverse
	''' order. Every port name string here must match the strings used in GetSimCore and Bind,
	''' because both reach the ports only by name.
	''' </summary>
	Public Sub New(N As String,D  As F_Control_Luminosity)
		MyBase.New (D,N)
		SetStudioId("98be4827-33a7-440b-8831-1ca3eb895e52")
	
		' Each port is given this core and the owning device; the locals are dropped, and
		' GetSimCore later retrieves the ports through the core by name.
		Dim newInputPort_d11in_Required_Luminosity = New InputPort_d11in_Required_Luminosity("d11in_Required_Luminosity",me,D)
		newInputPort_d11in_Required_Luminosity.SetStudioId("91b5771f-5e51-4487-9391-c651854bf3a5")
		Dim newInputPort_D12in_Con_Luminosity = New InputPort_D12in_Con_Luminosity("D12in_Con_Luminosity",me,D)
		newInputPort_D12in_Con_Luminosity.SetStudioId("8a2828dd-00d9-4fb8-96e3-a35e6e2a4b2d")
		Dim newInputPort_D13in_Luminosity_Day_Fault = New InputPort_D13in_Luminosity_Day_Fault("D13in_Luminosity_Day_Fault",me,D)
		newInputPort_D13in_Luminosity_Day_Fault.SetStudioId("3aeb7c66-39e7-46ff-8ecd-4b466e82946b")
		Dim newInputPort_D14in_Luminosity_Night_Fault = New InputPort_D14in_Luminosity_Night_Fault("D14in_Luminosity_Night_Fault",me,D)
		newInputPort_D14in_Luminosity_Night_Fault.SetStudioId("d1f9f1ec-b28e-4840-8292-e8599712151b")
		Dim newInputPort_D16in_Luminosity_Set_Unchangeable = New InputPort_D16in_Luminosity_Set_Unchangeable("D16in_Luminosity_Set_Unchangeable",me,D)
		newInputPort_D16in_Luminosity_Set_Unchangeable.SetStudioId("c7436b55-7842-42de-9423-e5fbf29c54d3")
		Dim newInputPort_d51in_EST_EfeS_State = New InputPort_d51in_EST_EfeS_State("d51in_EST_EfeS_State",me,D)
		newInputPort_d51in_EST_EfeS_State.SetStudioId("1dbfde62-0d4b-42f4-b36a-07f4a22ee70c")
		Dim newOutputPort_D9out_Set_Luminosity = New OutputPort_D9out_Set_Luminosity("D9out_Set_Luminosity",me,D)
		newOutputPort_D9out_Set_Luminosity.SetStudioId("f6cdb477-4c3d-432a-b0f8-23caa32ee795")
		Dim newOutputPort_T5out_SIL_Not_Fulfilled = New OutputPort_T5out_SIL_Not_Fulfilled("T5out_SIL_Not_Fulfilled",me,D)
		newOutputPort_T5out_SIL_Not_Fulfilled.SetStudioId("4b561be0-a268-4dec-84ff-abf4b35fca7f")
	'/~AUTO_CODE_EXCLUDE_END~\

	End Sub
	'/~AUTO_CODE_EXCLUDE_START~\
	Public Class InputPort_d11in_Required_Luminosity
		Inherits OInputPort(Of String)

		''' <summary>
		''' Typed String input; the constructor only forwards name, core and owning device to the
		''' framework base.
		''' </summary>
		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block6)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	Public Class InputPort_D12in_Con_Luminosity
		Inherits OInputPort(Of Boolean)

		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block6)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	Public Class InputPort_D13in_Luminosity_Day_Fault
		Inherits OInputPort(Of Boolean)

		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block6)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	Public Class InputPort_D14in_Luminosity_Night_Fault
		Inherits OInputPort(Of Boolean)

		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block6)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	Public Class InputPort_D16in_Luminosity_Set_Unchangeable
		Inherits OInputPort(Of Boolean)

		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block6)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	Public Class InputPort_d51in_EST_EfeS_State
		Inherits OInputPort(Of String)

		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block6)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	Public Class OutputPort_D9out_Set_Luminosity
		Inherits OOutputPort(Of String)

		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block6)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	''' <summary>
	''' Output typed with the PulsedOut data type from EULYNX_Profile rather than a plain Boolean or
	''' String.
	''' </summary>
	Public Class OutputPort_T5out_SIL_Not_Fulfilled
		Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block6)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	'/~AUTO_CODE_EXCLUDE_END~\
End Class

<ComponentModel.ToolboxItem(True)>
Public Class Block6
	Inherits F_Control_Luminosity
	Implements SySimFWK.OISimDevice

#Region "SEHU interface to the instance of the Simulation Device Core"
	''' <summary>
	''' Hidden from debugger windows. Declared WithEvents, so the Handles clauses below attach only
	''' once GetSimCore assigns it.
	''' </summary>
	<System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>
	Protected WithEvents SimCore As OSimDeviceCore
#End Region

#Region "Device Operations"
	Private LastScanTime As TimeSpan

#End Region

	Private _SySimTooltip As String = "Block6:F_Control_Luminosity"
	''' <summary>
	''' Category and Description control how this property is grouped and described in a designer
	''' property grid.
	''' </summary>
	<ComponentModel.Category("SySim"), ComponentModel.Description("Control Tooltip")>
	Public Property SySimTooltip As String
		Get
			Return _SySimTooltip
		End Get
		Set(value As String)
			_SySimTooltip = value
		End Set
	End Property

#Region "Hosted Ports"

#End Region

#Region "SimCore Binding"
	''' <summary>
	''' Creates the core lazily on the first call and returns the cached instance afterwards. Before
	''' this runs, SimCore is Nothing and no event handler is connected.
	''' </summary>
	Public Overridable Function GetSimCore() As OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
		If SimCore Is Nothing Then
			SimCore = New Block6_F_Control_Luminosity_In_SubS_LS_SR("SubS_LS_SR.Block6", me)

			Dim t As Type = Me.GetType
			Dim Property_Info_Core As Reflection.PropertyInfo
			Dim baseType As Type = t.BaseType
			' Walks each ancestor type from the direct base upward, setting any instance property
			' named SimCore (any casing, public or not) to this core so base classes share the
			' same instance. The loop ends after Object, whose BaseType is Nothing.
			Do Until baseType Is Nothing
				Property_Info_Core = baseType.GetProperty(NameOf(SimCore), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
				If Not (Property_Info_Core Is Nothing) Then
					Property_Info_Core.SetValue(Me, SimCore, Nothing)
				End If
				baseType = baseType.BaseType
			Loop

			' Points the inherited port members at the ports the core created in its constructor,
			' using the same name strings.
			d11in_Required_Luminosity = SimCore.GetInPorts("d11in_Required_Luminosity")
			D12in_Con_Luminosity = SimCore.GetInPorts("D12in_Con_Luminosity")
			D13in_Luminosity_Day_Fault = SimCore.GetInPorts("D13in_Luminosity_Day_Fault")
			D14in_Luminosity_Night_Fault = SimCore.GetInPorts("D14in_Luminosity_Night_Fault")
			D16in_Luminosity_Set_Unchangeable = SimCore.GetInPorts("D16in_Luminosity_Set_Unchangeable")
			d51in_EST_EfeS_State = SimCore.GetInPorts("d51in_EST_EfeS_State")
			Me.D9out_Set_Luminosity = SimCore.GetOutPorts("D9out_Set_Luminosity")
			T5out_SIL_Not_Fulfilled = SimCore.GetOutPorts("T5out_SIL_Not_Fulfilled")
		End If
		Return SimCore
	End Function
#End Region

#Region "Device Program"
	''' <summary>
	''' Runs on each advance event from the core, passing Tm and a newly created Duration to the
	''' state machine step every time.
	''' </summary>
	Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
		Dim RunDuration As New SMSupport.Duration
		SMQueueStep(Tm, RunDuration)
	End Sub
	Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart

		' Initializes the inherited state machine when the simulation starts.
		SMGInitialize(False)
	End Sub
	Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
		' Terminates the inherited state machine when the simulation ends.
		SMGTerminate()
	End Sub
#End Region

End Class
End Namespace
