' Shows an integer received from the SubS_TDS simulation in an OutputIntegerBox control named
' SubS_TDS.Fillinglevel. GetSimCore creates the core once, gives it to each ancestor with a
' SimCore property, and looks up the single inp port. No simulation event handlers are attached
' here.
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
	Public Class Fillinglevel
			Inherits EULYNX_Profile.Controls.OutputIntegerBox.OutputIntegerBox
		Implements SySimFWK.OISimDevice

		Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
		<Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip As String = "Fillinglevel:OutputIntegerBox" Implements SySimFWK.OISimDevice.SySimTooltip
		Private LastScanTime As TimeSpan
		''' ======================================================================
		Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
			' The first call does all the setup, and later calls only return the stored core.
			If SimCore Is Nothing Then 'Nothing means Not Set
				SimCore = New Fillinglevel_OutputIntegerBox_In_SubS_TDS("SubS_TDS.Fillinglevel", Me)

				' Set the simcore property in all base classes
				Dim T As Type = Me.GetType.BaseType
				While (T IsNot Nothing)
					Dim PI As System.Reflection.PropertyInfo = T.GetProperty("SimCore", BindingFlags.IgnoreCase + BindingFlags.Instance + BindingFlags.Public + BindingFlags.NonPublic)
					If PI IsNot Nothing Then PI.SetValue(Me, SimCore, Nothing)
					T = T.BaseType
				End While

				' inp is fetched after the base-class properties are set; the field is not
				' declared in this class.
				inp = SimCore.GetInPorts("inp")
			End If

			Return SimCore
		End Function
	End Class
End Namespace
