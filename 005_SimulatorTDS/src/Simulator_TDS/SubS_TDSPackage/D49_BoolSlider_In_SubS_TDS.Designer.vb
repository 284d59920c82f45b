Imports SySimFWK
Imports SMSupport.ExtensionMethods

Namespace Simulator_TDS.SubS_TDSPackage

''' <summary>
''' Core SimC for D49 control.
''' </summary>
Public Class D49_BoolSlider_In_SubS_TDS : Inherits OSimDeviceCore
	''' <summary>
	''' Essential for connecting to other core
	''' </summary>
	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim core As OSimDeviceCore = Nothing
		MyBase.UnBind
		For Each core In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F11")
			BindPort(core, "outp", "D49in_Power_Monitoring_Failure", ErrList)
		Next
	End Sub

   Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider) 'Connect SimC with D specific Device class
      MyBase.New(D, N)
      SetStudioId("c83b8bb8-8f0b-4f70-b109-6148372ac59f")
		Call CObj(New OutputPort_outp("outp", Me, CType(D, Simulator_TDS.SubS_TDSPackage.D49))).SetStudioId("676062f4-15d6-4b1b-86ba-6b73775844b9") 'Compatible with Bool Output Value
   End Sub

	Public Class OutputPort_outp : Inherits OOutputPort(Of Boolean)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Simulator_TDS.SubS_TDSPackage.D49)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
End Class
End Namespace
