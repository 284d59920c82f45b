' Links a Boolean slider control to a simulation device core: the first GetSimCore call builds the
' core named "SubS_TDS.D32_TC", pushes it into every SimCore property up the base-class chain,
' then binds the Boolean output port "outp".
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
Partial Public Class D32_TC : Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider : Implements OISimDevice
	''' <summary>
	''' Stays Nothing until GetSimCore runs; WithEvents lets this class handle the core's events
	''' through Handles clauses.
	''' </summary>
	Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

#Region "Dynamic Properties"
#End Region

	'------------------------------------------------------------
	'Simulation Platform Core Properties, the following should
	'not be modified manually, just respect the Region Names.
	'------------------------------------------------------------


#Region "Simulation Core Framework Properties"
	<Category("SySim"),
	Description("Control Tooltip")> Public Property SySimTooltip As String = "D32_TC:BoolSlider"

	Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore

		If SimCore Is Nothing Then 'Connect SimC with D specific Device class
			SimCore = New D32_TC_BoolSlider_In_SubS_TDS("SubS_TDS.D32_TC", Me)
			'Force associated Control SimCore
			Dim rType As Type = Me.GetType.BaseType
			While Not rType Is Nothing
				' Public, NonPublic and IgnoreCase together match a SimCore property of any
				' visibility or letter case, whether declared on this type or inherited.
				Dim fControlSimCore As Reflection.PropertyInfo = rType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
				If Not fControlSimCore Is Nothing Then fControlSimCore.SetValue(Me, SimCore, Nothing)
				rType = rType.BaseType
			End While
			outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of Boolean))
		End If
		' Later calls skip the setup and return this same instance.
		Return SimCore

	End Function
#End Region

End Class
End Namespace
