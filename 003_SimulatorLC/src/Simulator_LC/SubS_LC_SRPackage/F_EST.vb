' Wraps the F_EST_EfeS state machine as a simulator device inside SubS_LC_SR. GetSimCore builds
' the device core on first use, and the core's constructor creates every port. It then hands that
' core to the base types through reflection and fetches each port by name into the device's port
' members. SimCore is declared WithEvents, so the three handlers receive advance, start and end
' events only after GetSimCore has assigned it. From then on, each time advance queues one
' state-machine step.
Imports SySimFWK
Imports Simulation_Package
Imports VBSimLibs
Imports System.ComponentModel
Imports System.Reflection

Namespace Simulator_LC.SubS_LC_SRPackage
<ToolboxItem(True)> Public Class F_EST
	Inherits Simulation_Package.F_EST_EfeS
	Implements SySimFWK.OISimDevice
	<Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip() As String = "F_EST:F_EST_EfeS"
	Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
	Dim LastScanTime As System.TimeSpan
	Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
		If SimCore Is Nothing Then
			' Runs once. Later calls skip this block and return the same core. F_SCI's core looks
			' up the name "SubS_LC_SR.F_EST" when it binds its p2inout.
			SimCore = New Simulator_LC.SubS_LC_SRPackage.F_EST_F_EST_EfeS_In_SubS_LC_SR("SubS_LC_SR.F_EST", Me)
			Dim t1 As System.Type = Me.GetType
			' The walk starts at the base type because this class's own SimCore has just been set
			' directly.
			Dim t2 As System.Type = t1.BaseType
			While Not t2 Is Nothing
				' Matches "SimCore" case-insensitively on public and non-public instance
				' properties, so base-type code that reads its own SimCore sees this same core.
				Dim ClassInstVar = t2.GetProperty("SimCore", BindingFlags.NonPublic Or BindingFlags.Public _
														Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
				If Not ClassInstVar Is Nothing Then ClassInstVar.SetValue(Me, SimCore, Nothing)
				t2 = t2.BaseType
			End While
			' These lookups must come after the core is created, because the core's constructor
			' creates the ports. Each string must equal the port name used there.
			D20in_Con_MDM_Used = SimCore.GetInPorts("D20in_Con_MDM_Used")
			D21in_Con_tmax_No_Maintenance = SimCore.GetInPorts("D21in_Con_tmax_No_Maintenance")
			d51out_EST_EfeS_State = SimCore.GetOutPorts("d51out_EST_EfeS_State")
			d52out_EST_EfeS_init_SubState = SimCore.GetOutPorts("d52out_EST_EfeS_init_SubState")
			p2inout = SimCore.GetInOutPorts("p2inout")
			' Registers the signal identifiers this in-out port accepts as input.
			p2inout.AddAllowedInputSignal("4cbf9fcc-c130-4977-9da7-78ce482af7e0")
			p2inout.AddAllowedInputSignal("d803971d-349b-416b-954b-4a23407817d3")
			p2inout.AddAllowedInputSignal("3f7ce166-2108-410d-8016-aa06ec1f935e")
			p2inout.AddAllowedInputSignal("f9c3330c-5b9a-46fc-b4d3-866c48edbe02")
			p3inout = SimCore.GetInOutPorts("p3inout")
			' p3inout gets its own set of four accepted input signals.
			p3inout.AddAllowedInputSignal("0937d145-a58e-4ddd-886d-cb12fe5fd0eb")
			p3inout.AddAllowedInputSignal("a9926753-601e-4061-81e7-39f4d179e28f")
			p3inout.AddAllowedInputSignal("bc8e2ca2-2c25-4585-ba3b-ec695bccfc35")
			p3inout.AddAllowedInputSignal("00d06ee8-baf4-4b23-9d5a-05d4708efcf0")
			' The pulse inputs are fetched the same way as the data inputs.
			T1in_Power_On_Detected = SimCore.GetInPorts("T1in_Power_On_Detected")
			T2in_Power_Off_Detected = SimCore.GetInPorts("T2in_Power_Off_Detected")
			T3in_Reset = SimCore.GetInPorts("T3in_Reset")
			T4in_Booted = SimCore.GetInPorts("T4in_Booted")
			T5in_SIL_Not_Fulfilled = SimCore.GetInPorts("T5in_SIL_Not_Fulfilled")
			T7in_Invalid_Or_Missing_Basic_Data = SimCore.GetInPorts("T7in_Invalid_Or_Missing_Basic_Data")
		End If
		Return SimCore
	End Function
	Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
		' Queues one state-machine step at the advanced-to time Tm, with a freshly constructed
		' Duration.
		SMQueueStep(Tm, New SMSupport.Duration())
	End Sub
	Sub OnSimulationStart() Handles SimCore.OnSimulationStart
		' Starts the state machine when the simulation starts, passing False.
		Me.SMGInitialize(False)
	End Sub
	Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
		' Shuts the state machine down when the simulation ends.
		Me.SMGTerminate()
	End Sub
End Class
End Namespace
