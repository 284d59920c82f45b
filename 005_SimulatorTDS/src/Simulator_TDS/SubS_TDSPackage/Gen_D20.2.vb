' Turns a BoolSlider control into the SubS_TDS device SubS_TDS.Gen_D20, which produces a Boolean.
' GetSimCore creates the core once, assigns it to each ancestor that declares SimCore, and then
' looks up the outp port. This class attaches no simulation event handlers.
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
	Public Class Gen_D20
			Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
		Implements SySimFWK.OISimDevice

		Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
		<Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip As String = "Gen_D20:BoolSlider" Implements SySimFWK.OISimDevice.SySimTooltip
		Private LastScanTime As TimeSpan
		''' ======================================================================
		Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
			' The setup runs on the first call only.
			If SimCore Is Nothing Then 'Nothing means Not Set
				SimCore = New Gen_D20_BoolSlider_In_SubS_TDS("SubS_TDS.Gen_D20", Me)

				' Set the simcore property in all base classes
				Dim T As Type = Me.GetType.BaseType
				While (T IsNot Nothing)
					Dim PI As System.Reflection.PropertyInfo = T.GetProperty("SimCore", BindingFlags.IgnoreCase + BindingFlags.Instance + BindingFlags.Public + BindingFlags.NonPublic)
					If PI IsNot Nothing Then PI.SetValue(Me, SimCore, Nothing)
					T = T.BaseType
				End While

				' outp refers to the port that the core's constructor created under this name.
				outp = SimCore.GetOutPorts("outp")
			End If

			Return SimCore
		End Function
	End Class
End Namespace
