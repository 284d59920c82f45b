' Turns an InputIntegerBox control into the SubS_TDS device SubS_TDS.Gen_D2, which produces an
' integer. GetSimCore creates the core once, passes it to each ancestor that declares SimCore, and
' then fetches the outp port. Unlike F8 and F9, this class attaches no start, advance or end
' handlers.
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
	Public Class Gen_D2
			Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
		Implements SySimFWK.OISimDevice

		Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
		<Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip As String = "Gen_D2:InputIntegerBox" Implements SySimFWK.OISimDevice.SySimTooltip
		Private LastScanTime As TimeSpan
		''' ======================================================================
		Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
			' Later calls skip the setup and return the stored core.
			If SimCore Is Nothing Then 'Nothing means Not Set
				SimCore = New Gen_D2_InputIntegerBox_In_SubS_TDS("SubS_TDS.Gen_D2", Me)

				' Set the simcore property in all base classes
				Dim T As Type = Me.GetType.BaseType
				While (T IsNot Nothing)
					Dim PI As System.Reflection.PropertyInfo = T.GetProperty("SimCore", BindingFlags.IgnoreCase + BindingFlags.Instance + BindingFlags.Public + BindingFlags.NonPublic)
					If PI IsNot Nothing Then PI.SetValue(Me, SimCore, Nothing)
					T = T.BaseType
				End While

				' outp is fetched only after every ancestor's SimCore has been set; the field
				' comes from the base control.
				outp = SimCore.GetOutPorts("outp")
			End If

			Return SimCore
		End Function
	End Class
End Namespace
