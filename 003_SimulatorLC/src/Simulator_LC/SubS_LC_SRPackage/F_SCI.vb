' Wraps the F_SCI_EfeS_Sec state machine as a simulator device inside SubS_LC_SR, following the
' same pattern as F_EST. GetSimCore creates the core once, pushes it into any SimCore property of
' the base types, then fetches the ports by name. The handlers tie the simulator's advance, start
' and end events to a queued step, initialization and termination of the state machine. They fire
' only after GetSimCore has assigned the WithEvents field.
Imports SySimFWK
Imports Simulation_Package
Imports VBSimLibs
Imports System.ComponentModel
Imports System.Reflection

Namespace Simulator_LC.SubS_LC_SRPackage
<ToolboxItem(True)> Public Class F_SCI
	Inherits Simulation_Package.F_SCI_EfeS_Sec
	Implements SySimFWK.OISimDevice
	<Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip() As String = "F_SCI:F_SCI_EfeS_Sec"
	Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
	Dim LastScanTime As System.TimeSpan
	Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
		If SimCore Is Nothing Then
			' F_SCI's core is registered under the name "SubS_LC_SR.F_SCI".
			SimCore = New Simulator_LC.SubS_LC_SRPackage.F_SCI_F_SCI_EfeS_Sec_In_SubS_LC_SR("SubS_LC_SR.F_SCI", Me)
			Dim t1 As System.Type = Me.GetType
			Dim t2 As System.Type = t1.BaseType
			While Not t2 Is Nothing
				' Case-insensitive match over public and non-public instance properties. Every
				' ancestor that has one gets the same core.
				Dim ClassInstVar = t2.GetProperty("SimCore", BindingFlags.NonPublic Or BindingFlags.Public _
														Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
				If Not ClassInstVar Is Nothing Then ClassInstVar.SetValue(Me, SimCore, Nothing)
				t2 = t2.BaseType
			End While
			' The Me. prefix changes nothing; it refers to the same member as an unqualified name.
			Me.D3in_Con_PDI_Version = SimCore.GetInPorts("D3in_Con_PDI_Version")
			Me.D4in_Con_Checksum_Data = SimCore.GetInPorts("D4in_Con_Checksum_Data")
			d50out_PDI_Connection_State = SimCore.GetOutPorts("d50out_PDI_Connection_State")
			d60out_PDI_Close_Reason = SimCore.GetOutPorts("d60out_PDI_Close_Reason")
			P1inout = SimCore.GetInOutPorts("P1inout")
			' P1inout accepts four input signal identifiers.
			P1inout.AddAllowedInputSignal("ffab9839-b01c-4c4b-8d8a-c59ad8f2ca05")
			P1inout.AddAllowedInputSignal("8a06f369-7e07-4a25-a713-b731c808b2c4")
			P1inout.AddAllowedInputSignal("8d96e6cf-5511-4450-aeb0-86dbede3f6e2")
			P1inout.AddAllowedInputSignal("3e43cdab-a35d-4ef9-b090-a453a6873278")
			p2inout = SimCore.GetInOutPorts("p2inout")
			p2inout.AddAllowedInputSignal("6bd30c55-f317-47f1-8b1e-1b6becf9e5a8")
			' This identifier equals the studio id set on F_EST's core.
			p2inout.AddAllowedInputSignal("0b73073d-dcf9-458f-9a7f-c51766c5590c")
			p3inout = SimCore.GetInOutPorts("p3inout")
			' p3inout accepts a single input signal identifier.
			p3inout.AddAllowedInputSignal("b457fc19-ab60-4795-b1d9-72d745b4e721")
			T10in_SCP_Connection_Terminated = SimCore.GetInPorts("T10in_SCP_Connection_Terminated")
			' The only pulse output. It is fetched with GetOutPorts, unlike the T-prefixed inputs
			' around it.
			T12out_Terminate_SCP_Connection = SimCore.GetOutPorts("T12out_Terminate_SCP_Connection")
			T20in_Protocol_Error = SimCore.GetInPorts("T20in_Protocol_Error")
			T21in_Formal_Telegram_Error = SimCore.GetInPorts("T21in_Formal_Telegram_Error")
			T22in_Content_Telegram_Error = SimCore.GetInPorts("T22in_Content_Telegram_Error")
			T5in_SCP_Connection_Established = SimCore.GetInPorts("T5in_SCP_Connection_Established")
		End If
		Return SimCore
	End Function
	Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
		' Each advance queues one step at time Tm with a new Duration.
		SMQueueStep(Tm, New SMSupport.Duration())
	End Sub
	Sub OnSimulationStart() Handles SimCore.OnSimulationStart
		' Initializes the state machine with False at simulation start.
		Me.SMGInitialize(False)
	End Sub
	Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
		' Terminates the state machine at simulation end.
		Me.SMGTerminate()
	End Sub
End Class
End Namespace
