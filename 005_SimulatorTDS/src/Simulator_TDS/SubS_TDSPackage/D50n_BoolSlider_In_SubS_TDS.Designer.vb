Imports SySimFWK
Imports SMSupport.ExtensionMethods

Namespace Simulator_TDS.SubS_TDSPackage

''' <summary>
''' Core SimC for D50n control.
''' </summary>
Public Class D50n_BoolSlider_In_SubS_TDS : Inherits OSimDeviceCore
	''' <summary>
	''' Essential for connecting to other core
	''' </summary>
	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim core As OSimDeviceCore = Nothing
		MyBase.UnBind
		For Each core In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F11")
			BindPort(core, "outp", "D50in_Con_POM_used", ErrList)
		Next
	End Sub

   Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider) 'Connect SimC with D specific Device class
      MyBase.New(D, N)
      SetStudioId("a968b146-e61f-4c6f-8b4b-eb78bc52a569")
		Call CObj(New OutputPort_outp("outp", Me, CType(D, Simulator_TDS.SubS_TDSPackage.D50n))).SetStudioId("86ba3b37-094c-4c88-ab9b-ac02e9805087") 'Compatible with Bool Output Value
   End Sub

	Public Class OutputPort_outp : Inherits OOutputPort(Of Boolean)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Simulator_TDS.SubS_TDSPackage.D50n)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
End Class
End Namespace
