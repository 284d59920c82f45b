' Turns the PulseButton T33 into a simulation device named SubS_TDS.T33 with one pulsed output
' port outp. GetSimCore creates the core once, hands it to each SimCore property on the base types
' and caches outp. Bind then connects outp to input T33in_FC_U of each core named SubS_TDS.F8.
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class T33_PulseButton_In_SubS_TDS : Inherits OSimDeviceCore
	Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
		MyBase.New(D, N)
		SetStudioId("b644eb26-327d-4f4f-bea5-728569fbd642")
		Call New OutputPort_outp("outp", Me, D).SetStudioId("b62496f4-cf6c-4970-b3e3-5d51dab6e768")
	End Sub

	Public Class OutputPort_outp : Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As T33)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim Dest As OSimDeviceCore = Nothing
		' Old connections go first; if no core is named SubS_TDS.F8 the button ends up with no
		' connection.
		UnBind()

		For Each Dest In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F8")
			BindPort(Dest, "outp", "T33in_FC_U", ErrList)
		Next
	End Sub
End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class T33 : Inherits EULYNX_Profile.Controls.PulseButton.PulseButton : Implements OISimDevice
	Protected WithEvents SimCore As OSimDeviceCore
	<System.ComponentModel.Description("Control Tooltip"), System.ComponentModel.Category("SySim")> Public Property SySimTooltip As String = "T33:PulseButton"
	Private LastScanTime As System.TimeSpan

	Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
		If Me.SimCore Is Nothing Then
			SimCore = New T33_PulseButton_In_SubS_TDS("SubS_TDS.T33", Me)

			' Reflection with IgnoreCase finds a SimCore property on any base type, public or not,
			' so the button base class receives this core as well.
			Dim T As Type = Me.GetType.BaseType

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
