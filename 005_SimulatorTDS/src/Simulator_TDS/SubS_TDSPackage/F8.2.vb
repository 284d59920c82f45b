' Makes the F_Handle_Internal_FC_U_Command behaviour available as a SubS_TDS simulation device
' named SubS_TDS.F8. GetSimCore builds the device core on its first call, hands that same core to
' every base class that has a SimCore property, and then fetches the p90out and T33in_FC_U ports
' from it. Core events then drive the inherited state machine: start initialises it, each advance
' queues a step, and end terminates it. GetSimCore has to run first, because the handlers are
' attached only once the WithEvents field is assigned.
Option Explicit On
Option Infer Off

Imports System.ComponentModel
Imports System.Reflection
Imports VBSimLibs
Imports Simulation_Package
Imports SySimFWK
Imports Studio_Core_AE
Namespace Simulator_TDS.SubS_TDSPackage

	''' ======================================================================
	<System.ComponentModel.ToolboxItem(True)> _
	Public Class F8
			Inherits Simulation_Package.F_Handle_Internal_FC_U_Command
		Implements SySimFWK.OISimDevice

		Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
		<Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip As String = "F8:F_Handle_Internal_FC_U_Command" Implements SySimFWK.OISimDevice.SySimTooltip
		Private LastScanTime As TimeSpan
		''' ======================================================================
		Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
			' The core is created once and reused on later calls, so the reflection pass and the
			' port lookups run only on the first call.
			If SimCore Is Nothing Then 'Nothing means Not Set
				SimCore = New F8_F_Handle_Internal_FC_U_Command_In_SubS_TDS("SubS_TDS.F8", Me)

				' Set the simcore property in all base classes
				Dim T As Type = Me.GetType.BaseType
				While (T IsNot Nothing)
					Dim PI As System.Reflection.PropertyInfo = T.GetProperty("SimCore", BindingFlags.IgnoreCase + BindingFlags.Instance + BindingFlags.Public + BindingFlags.NonPublic)
					If PI IsNot Nothing Then PI.SetValue(Me, SimCore, Nothing)
					T = T.BaseType
				End While

				' These lookups come after the base-class properties are set, and they fill fields
				' that this class does not declare.
				p90out = SimCore.GetOutPorts("p90out")
				T33in_FC_U = SimCore.GetInPorts("T33in_FC_U")
			End If

			Return SimCore
		End Function
		''' ======================================================================
		Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
			Dim d As New SMSupport.Duration
			Me.SMQueueStep(Tm, d)
		End Sub

		''' ======================================================================
		Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
			Me.SMGInitialize(False)
		End Sub

		''' ======================================================================
		Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
			Me.SMGTerminate()
		End Sub

	End Class
End Namespace
