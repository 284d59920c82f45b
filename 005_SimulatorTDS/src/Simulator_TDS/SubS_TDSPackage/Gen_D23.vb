' A BoolSlider control joins the simulation by creating one device core on first use. It shares
' that core with any base-class SimCore property, then takes its outp port from the core.
Option Explicit On
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Controls
Imports EULYNX_Profile.Controls.BoolSlider

Namespace Simulator_TDS.SubS_TDSPackage
<ToolboxItem(True)>
Public Class Gen_D23
	Inherits BoolSlider
	Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore IsNot Nothing Then Return SimCore
	
		SimCore = New Gen_D23_BoolSlider_In_SubS_TDS("SubS_TDS.Gen_D23", Me)

		' Walks the ancestors from the immediate base upward; each one with an instance SimCore
		' property of any case or visibility is set to this same core.
		Dim T As Type = Me.GetType().BaseType
		Do While T IsNot Nothing
			Dim Prop As Reflection.PropertyInfo = T.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
			If Prop IsNot Nothing Then
				Prop.SetValue(Me, SimCore, Nothing)
			End If
			T = T.BaseType
		Loop
		outp = SimCore.GetOutPorts("outp")
		Return SimCore
	End Function

	<Category("SySim")>
	<Description("Control Tooltip")>
	Public Property SySimTooltip As String = "Gen_D23:" + "BoolSlider"

	Private LastScanTime As TimeSpan
	
End Class
End Namespace
