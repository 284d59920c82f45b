Imports SySimFWK
Imports SMSupport.ExtensionMethods

Namespace Simulator_TDS.SubS_TDSPackage

''' <summary>
''' Core SimC for D48 control.
''' </summary>
Public Class D48_BoolSlider_In_SubS_TDS : Inherits OSimDeviceCore
	''' <summary>
	''' Essential for connecting to other core
	''' </summary>
	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim core As OSimDeviceCore = Nothing
		MyBase.UnBind
		For Each core In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F11")
			BindPort(core, "outp", "D48in_Occupancy_Detected", ErrList)
		Next
	End Sub

   Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider) 'Connect SimC with D specific Device class
      MyBase.New(D, N)
      SetStudioId("68801413-f360-440d-9520-ad8659e3d2a6")
		Call CObj(New OutputPort_outp("outp", Me, CType(D, Simulator_TDS.SubS_TDSPackage.D48))).SetStudioId("93cbd75a-8b34-4196-9bd1-370e618dc429") 'Compatible with Bool Output Value
   End Sub

	Public Class OutputPort_outp : Inherits OOutputPort(Of Boolean)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Simulator_TDS.SubS_TDSPackage.D48)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
End Class
End Namespace
