' Turns the PulseButton T37 into a simulation device named SubS_TDS.T37 whose single pulsed output
' fans out to three cores. Bind connects outp to input T37in_Wheel_In of cores named F1 and F6 and
' to T42in_In_Permitted_Wheel of F7. GetSimCore builds the core once, sets it into SimCore
' properties by reflection and caches outp.
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class T37_PulseButton_In_SubS_TDS : Inherits OSimDeviceCore
	Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
		MyBase.New(D, N)
		SetStudioId("122c09aa-104f-452e-85cf-b5f35a39e73c")
		Call New OutputPort_outp("outp", Me, D).SetStudioId("ade19e80-aa3b-465e-8273-064ff6e335c0")
	End Sub

	Public Class OutputPort_outp : Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As T37)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim Dest As OSimDeviceCore = Nothing
		UnBind()

		For Each Dest In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1")
			BindPort(Dest, "outp", "T37in_Wheel_In", ErrList)
		Next
		For Each Dest In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F6")
			BindPort(Dest, "outp", "T37in_Wheel_In", ErrList)
		Next
		For Each Dest In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F7")
			BindPort(Dest, "outp", "T42in_In_Permitted_Wheel", ErrList)
		Next
	End Sub
End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class T37 : Inherits EULYNX_Profile.Controls.PulseButton.PulseButton : Implements OISimDevice
	''' <summary>
	''' A plain property rather than a WithEvents field, so this class handles no core events.
	''' </summary>
	Protected Property SimCore As OSimDeviceCore
	<System.ComponentModel.Description("Control Tooltip"), System.ComponentModel.Category("SySim")> Public Property SySimTooltip As String = "T37:PulseButton"
	Private LastScanTime As System.TimeSpan

	Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
		If Me.SimCore Is Nothing Then
			SimCore = New T37_PulseButton_In_SubS_TDS("SubS_TDS.T37", Me)

			' Starts at the object's own type, not its base type, so the walk also sets this
			' class's own SimCore property before moving on to the base types.
			Dim T As Type = Me.GetType

			Do While Not (T Is Nothing)
				Dim PInfo As Reflection.PropertyInfo = T.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
				If Not (PInfo Is Nothing) Then PInfo.SetValue(Me, SimCore, Nothing)
				T = T.BaseType
			Loop
			
			outp = SimCore.GetOutPorts("outp")
		End If

		Return SimCore
	End Function

End Class
End Namespace
