' Turns an InputIntegerBox control into the SubS_TDS device SubS_TDS.Gen_D21, which produces an
' integer. GetSimCore creates the core once, gives it to each ancestor that declares SimCore, and
' then fetches the outp port. This class has no start, advance or end handlers.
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
	Public Class Gen_D21
			Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
		Implements SySimFWK.OISimDevice

		Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
		<Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip As String = "Gen_D21:InputIntegerBox" Implements SySimFWK.OISimDevice.SySimTooltip
		Private LastScanTime As TimeSpan
		''' ======================================================================
		Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
			' The port and base-class setup happens once for each instance.
			If SimCore Is Nothing Then 'Nothing means Not Set
				SimCore = New Gen_D21_InputIntegerBox_In_SubS_TDS("SubS_TDS.Gen_D21", Me)

				' Set the simcore property in all base classes
				Dim T As Type = Me.GetType.BaseType
				While (T IsNot Nothing)
					Dim PI As System.Reflection.PropertyInfo = T.GetProperty("SimCore", BindingFlags.IgnoreCase + BindingFlags.Instance + BindingFlags.Public + BindingFlags.NonPublic)
					If PI IsNot Nothing Then PI.SetValue(Me, SimCore, Nothing)
					T = T.BaseType
				End While

				' outp is assigned after the reflection pass, from the port that the core created
				' in its constructor.
				outp = SimCore.GetOutPorts("outp")
			End If

			Return SimCore
		End Function
	End Class
End Namespace
