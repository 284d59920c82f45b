' Links the F_Observe_Signal_Aspect behaviour to the SySim simulation framework as the device
' SubS_LS_SR.Block5. Block5 is the designer-facing device. On the first GetSimCore call it builds
' a Block5_F_Observe_Signal_Aspect_In_SubS_LS_SR core, whose constructor creates two output and
' three input ports, and then copies those ports by name into the inherited port members. Bind on
' the core wires both outputs to the core registered as SubS_LS_SR.Block2. Once the core exists,
' its start, advance and end events drive the inherited state machine through Block5's handlers.
Imports SMSupport
Imports SySimFWK
Imports SySimFWK.OSimDeviceCore
Imports Simulation_Package
Imports System.ComponentModel

Namespace NEW_Simulator_LS.SubS_LS_SRPackage
'This is the classes which inherits from the features of the F_Observe_Signal_Aspect.
'This is the generated file. 
'You can modify any section of this file between the AUTO_CODE_EXCLUDE_START and AUTO_CODE_EXCLUDE_END tagged sections. If your have to do modifications outside of the excluded sections, it will be lost when re-generating code.

Public Class Block5_F_Observe_Signal_Aspect_In_SubS_LS_SR
	Inherits OSimDeviceCore
	''' <summary>
	''' UnBind runs before any BindPort call, so each Bind starts again from the core's current
	''' links rather than adding to them. Each loop visits every core the master holds under the
	''' given name: no match binds nothing, and several matches bind each one. ErrList goes to every
	''' BindPort call.
	''' </summary>
	Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
	'/~AUTO_CODE_EXCLUDE_START~\
	Dim dto As OSimDeviceCore = Nothing
		UnBind()
		' Pairs this core's d19out port name with the d19in port name on each Block2 core found.
		For Each dto In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Block2")
			BindPort(dto,"d19out_Observed_Signal_Aspect","d19in_Observed_Signal_Aspect",ErrList)
		Next
		' Same target as the loop above, but for the Boolean dark flag; the name lookup is
		' repeated for each port pair.
		For Each dto In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Block2")
			BindPort(dto,"d20out_Observed_Intentionally_Dark","d20in_Observed_Intentionally_Dark",ErrList)
		Next
	'/~AUTO_CODE_EXCLUDE_END~\
	End Sub
	''' <summary>
	''' N is the core's device name and D the owning Block5; MyBase.New takes them in the reverse
	''' order. The port name strings here must stay identical to those in GetSimCore and Bind, which
	''' reach the ports only by name.
	''' </summary>
	Public Sub New(N As String,D  As F_Observe_Signal_Aspect)
		MyBase.New (D,N)
		SetStudioId("2aef93d1-7f78-471f-aa16-d22e893db1ea")
	
		' Each port receives this core and the owning device; the local variable goes out of
		' scope, and GetSimCore later fetches the port by name through GetOutPorts or GetInPorts.
		Dim newOutputPort_d19out_Observed_Signal_Aspect = New OutputPort_d19out_Observed_Signal_Aspect("d19out_Observed_Signal_Aspect",me,D)
		newOutputPort_d19out_Observed_Signal_Aspect.SetStudioId("ac390636-eddc-412b-b34e-870d266ad629")
		Dim newOutputPort_d20out_Observed_Intentionally_Dark = New OutputPort_d20out_Observed_Intentionally_Dark("d20out_Observed_Intentionally_Dark",me,D)
		newOutputPort_d20out_Observed_Intentionally_Dark.SetStudioId("ff77896a-7b2c-46f8-846c-f8e2bfabfc58")
		Dim newInputPort_d51in_EST_EfeS_State = New InputPort_d51in_EST_EfeS_State("d51in_EST_EfeS_State",me,D)
		newInputPort_d51in_EST_EfeS_State.SetStudioId("d983726f-ce53-4463-a147-8292c253a390")
		Dim newInputPort_D7in_Sensed_Signal_Aspect = New InputPort_D7in_Sensed_Signal_Aspect("D7in_Sensed_Signal_Aspect",me,D)
		newInputPort_D7in_Sensed_Signal_Aspect.SetStudioId("228f7aa8-3e1a-49af-84d9-32bceb3bc091")
		Dim newInputPort_D8in_Sensed_Intentionally_Dark = New InputPort_D8in_Sensed_Intentionally_Dark("D8in_Sensed_Intentionally_Dark",me,D)
		newInputPort_D8in_Sensed_Intentionally_Dark.SetStudioId("0563f76d-6da0-4444-a2a2-83d2a9699b03")
	'/~AUTO_CODE_EXCLUDE_END~\

	End Sub
	'/~AUTO_CODE_EXCLUDE_START~\
	Public Class OutputPort_d19out_Observed_Signal_Aspect
		Inherits OOutputPort(Of String)

		''' <summary>
		''' Typed String output; the constructor only forwards name, core and owning device to the
		''' framework base.
		''' </summary>
		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block5)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	Public Class OutputPort_d20out_Observed_Intentionally_Dark
		Inherits OOutputPort(Of Boolean)

		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block5)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	Public Class InputPort_d51in_EST_EfeS_State
		Inherits OInputPort(Of String)

		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block5)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	Public Class InputPort_D7in_Sensed_Signal_Aspect
		Inherits OInputPort(Of String)

		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block5)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	Public Class InputPort_D8in_Sensed_Intentionally_Dark
		Inherits OInputPort(Of Boolean)

		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block5)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	'/~AUTO_CODE_EXCLUDE_END~\
End Class

<ComponentModel.ToolboxItem(True)>
Public Class Block5
	Inherits F_Observe_Signal_Aspect
	Implements SySimFWK.OISimDevice

#Region "SEHU interface to the instance of the Simulation Device Core"
	''' <summary>
	''' Hidden from debugger windows. Declared WithEvents, so the Handles clauses below take effect
	''' only once GetSimCore assigns it.
	''' </summary>
	<System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>
	Protected WithEvents SimCore As OSimDeviceCore
#End Region

#Region "Device Operations"
	Private LastScanTime As TimeSpan

#End Region

	Private _SySimTooltip As String = "Block5:F_Observe_Signal_Aspect"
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
	''' Creates the core lazily on the first call and returns the same instance afterwards. Until
	''' this has run, SimCore is Nothing and none of the event handlers below are attached.
	''' </summary>
	Public Overridable Function GetSimCore() As OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
		If SimCore Is Nothing Then
			SimCore = New Block5_F_Observe_Signal_Aspect_In_SubS_LS_SR("SubS_LS_SR.Block5", me)

			Dim t As Type = Me.GetType
			Dim Property_Info_Core As Reflection.PropertyInfo
			Dim baseType As Type = t.BaseType
			' Walks each ancestor from the direct base upward and sets any instance property named
			' SimCore (any casing, public or not) to this core, so a base class holding its own
			' SimCore property sees the same instance. The loop stops after Object, whose BaseType
			' is Nothing.
			Do Until baseType Is Nothing
				Property_Info_Core = baseType.GetProperty(NameOf(SimCore), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
				If Not (Property_Info_Core Is Nothing) Then
					Property_Info_Core.SetValue(Me, SimCore, Nothing)
				End If
				baseType = baseType.BaseType
			Loop

			' Points the inherited port members at the ports the core created in its constructor,
			' fetched by the same names.
			d19out_Observed_Signal_Aspect = SimCore.GetOutPorts("d19out_Observed_Signal_Aspect")
			d20out_Observed_Intentionally_Dark = SimCore.GetOutPorts("d20out_Observed_Intentionally_Dark")
			d51in_EST_EfeS_State = SimCore.GetInPorts("d51in_EST_EfeS_State")
			D7in_Sensed_Signal_Aspect = SimCore.GetInPorts("D7in_Sensed_Signal_Aspect")
			D8in_Sensed_Intentionally_Dark = SimCore.GetInPorts("D8in_Sensed_Intentionally_Dark")
		End If
		Return SimCore
	End Function
#End Region

#Region "Device Program"
	''' <summary>
	''' Runs on each advance event from the core; Tm is passed on with a newly created Duration on
	''' every call.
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
