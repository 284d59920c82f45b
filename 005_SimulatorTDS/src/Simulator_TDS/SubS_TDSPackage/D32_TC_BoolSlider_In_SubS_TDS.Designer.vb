Imports SySimFWK
Imports SMSupport.ExtensionMethods

Namespace Simulator_TDS.SubS_TDSPackage

''' <summary>
''' Core SimC for D32_TC control.
''' </summary>
Public Class D32_TC_BoolSlider_In_SubS_TDS : Inherits OSimDeviceCore
	''' <summary>
	''' Essential for connecting to other core
	''' </summary>
	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim core As OSimDeviceCore = Nothing
		MyBase.UnBind
		For Each core In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F11")
			BindPort(core, "outp", "D32in_Critical_Failure_TVPS", ErrList)
		Next
	End Sub

   Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider) 'Connect SimC with D specific Device class
      MyBase.New(D, N)
      SetStudioId("87318a27-26df-4141-bc93-aedab6bc44d9")
		Call CObj(New OutputPort_outp("outp", Me, CType(D, Simulator_TDS.SubS_TDSPackage.D32_TC))).SetStudioId("2e97e67a-df1f-4383-ba7b-afef945f1ead") 'Compatible with Bool Output Value
   End Sub

	Public Class OutputPort_outp : Inherits OOutputPort(Of Boolean)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Simulator_TDS.SubS_TDSPackage.D32_TC)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
End Class
End Namespace
