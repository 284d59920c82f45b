' Hooks an integer input box up to its simulation core: the first GetSimCore call creates the core
' as "SubS_TDS.D55", sets it on each base class's SimCore property, and binds the Integer output
' port "outp".
Imports SySimFWK

'Used needed namespaces
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports SySimFWK.OTiming
Imports SMSupport.ExtensionMethods
Imports System.ComponentModel
Imports SySimFWK.OSimMemberAttributes

Namespace Simulator_TDS.SubS_TDSPackage

<ToolboxItem(True)>
Partial Public Class D55 : Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox : Implements OISimDevice

#Region "Dynamic Properties"
#End Region

	'------------------------------------------------------------
	'Simulation Platform Core Properties, the following should
	'not be modified manually, just respect the Region Names.
	'------------------------------------------------------------


#Region "Simulation Core Framework Properties"
	<Category("SySim"),
	Description("Control Tooltip")> Public Property SySimTooltip As String = "D55:InputIntegerBox"

	''' <summary>
	''' Implements OISimDevice.GetSimCore, so the framework can reach the core through the interface
	''' without knowing the control type.
	''' </summary>
	Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore

		If SimCore Is Nothing Then 'Connect SimC with D specific Device class
			SimCore = New D55_InputIntegerBox_In_SubS_TDS("SubS_TDS.D55", Me)
			'Force associated Control SimCore
			Dim rType As Type = Me.GetType.BaseType
			' The loop ends when BaseType returns Nothing past System.Object.
			While Not rType Is Nothing
				Dim fControlSimCore As Reflection.PropertyInfo = rType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
				If Not fControlSimCore Is Nothing Then fControlSimCore.SetValue(Me, SimCore, Nothing)
				rType = rType.BaseType
			End While
			' The generic type is Integer here, matching the integer entry box; a mismatch with
			' the core's port raises InvalidCastException.
			outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of Integer))
		End If
		Return SimCore

	End Function
#End Region

End Class
End Namespace
