Imports SySimFWK
Imports SMSupport.ExtensionMethods

Namespace Simulator_TDS.SubS_TDSPackage

''' <summary>
''' Core SimC for D56 control.
''' </summary>
Public Class D56_BoolSlider_In_SubS_TDS : Inherits OSimDeviceCore
	''' <summary>
	''' Essential for connecting to other core
	''' </summary>
	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim core As OSimDeviceCore = Nothing
		MyBase.UnBind
		For Each core In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F13")
			BindPort(core, "outp", "D56in_Con_TDP_Without_Direction", ErrList)
		Next
	End Sub

   Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider) 'Connect SimC with D specific Device class
      MyBase.New(D, N)
      SetStudioId("5e9c5c4a-2c90-42e0-8367-c231a60280a4")
		Call CObj(New OutputPort_outp("outp", Me, CType(D, Simulator_TDS.SubS_TDSPackage.D56))).SetStudioId("d8e436df-83ec-481c-be6b-47b8fd06db5c") 'Compatible with Bool Output Value
   End Sub

	Public Class OutputPort_outp : Inherits OOutputPort(Of Boolean)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Simulator_TDS.SubS_TDSPackage.D56)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
End Class
End Namespace
