' Makes the F_TDS6_Maintainer_Commands_And_Messages behaviour available as a SubS_TDS device named
' SubS_TDS.F9. On its first call GetSimCore creates the core, gives it to every ancestor that
' declares a SimCore property, and then fetches eight ports by name, three outputs and five
' inputs. p71in is also limited to one allowed input signal. After that, the core's start, advance
' and end events reach the inherited state machine through the three handlers below, in the same
' way as in F8.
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
	Public Class F9
			Inherits Simulation_Package.F_TDS6_Maintainer_Commands_And_Messages
		Implements SySimFWK.OISimDevice

		Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
		<Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip As String = "F9:F_TDS6_Maintainer_Commands_And_Messages" Implements SySimFWK.OISimDevice.SySimTooltip
		Private LastScanTime As TimeSpan
		''' ======================================================================
		Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
			' Nothing marks the core as not yet built, so the setup below runs once for each
			' instance.
			If SimCore Is Nothing Then 'Nothing means Not Set
				SimCore = New F9_F_TDS6_Maintainer_Commands_And_Messages_In_SubS_TDS("SubS_TDS.F9", Me)

				' Set the simcore property in all base classes
				Dim T As Type = Me.GetType.BaseType
				While (T IsNot Nothing)
					' The search matches SimCore ignoring case, for public or non-public instance
					' properties. Each ancestor that declares such a property receives this same
					' core, and types without one are skipped until BaseType is Nothing.
					Dim PI As System.Reflection.PropertyInfo = T.GetProperty("SimCore", BindingFlags.IgnoreCase + BindingFlags.Instance + BindingFlags.Public + BindingFlags.NonPublic)
					If PI IsNot Nothing Then PI.SetValue(Me, SimCore, Nothing)
					T = T.BaseType
				End While

				D35in_Mode_Of_FC = SimCore.GetInPorts("D35in_Mode_Of_FC")
				D36out_Command_Rejected = SimCore.GetOutPorts("D36out_Command_Rejected")
				p71in = SimCore.GetInPorts("p71in")
				' After this call p71in admits only the signal with this id; the id is passed
				' through as given.
				p71in.AddAllowedInputSignal("fa56c8b2-a785-4aa9-9343-6ea6df8acb9a")
				p90out = SimCore.GetOutPorts("p90out")
				T34in_DRFC = SimCore.GetInPorts("T34in_DRFC")
				T35in_FC = SimCore.GetInPorts("T35in_FC")
				T36out_Command_Rejected = SimCore.GetOutPorts("T36out_Command_Rejected")
				T41in_Visual_Sweeping_Confirmed = SimCore.GetInPorts("T41in_Visual_Sweeping_Confirmed")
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
			' False is passed to the inherited initialiser when the simulation starts.
			Me.SMGInitialize(False)
		End Sub

		''' ======================================================================
		Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
			Me.SMGTerminate()
		End Sub

	End Class
End Namespace
