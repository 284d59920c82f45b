Imports SySimFWK
Imports SMSupport.ExtensionMethods

Namespace Simulator_TDS.SubS_TDSPackage

''' <summary>
''' Core SimC for D55 control.
''' </summary>
Public Class D55_InputIntegerBox_In_SubS_TDS : Inherits OSimDeviceCore
	''' <summary>
	''' Essential for connecting to other core
	''' </summary>
	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim core As OSimDeviceCore = Nothing
		MyBase.UnBind
		For Each core In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F13")
			BindPort(core, "outp", "D55in_Con_t_TDP_Delay", ErrList)
		Next
	End Sub

   Public Sub New(N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox) 'Connect SimC with D specific Device class
      MyBase.New(D, N)
      SetStudioId("5d5ed943-990f-4223-8eba-9f81a03a6481")
		Call CObj(New OutputPort_outp("outp", Me, CType(D, Simulator_TDS.SubS_TDSPackage.D55))).SetStudioId("661739b1-7632-4beb-a595-e81facb46e19") 'Compatible with Word Output Value
   End Sub

	Public Class OutputPort_outp : Inherits OOutputPort(Of Integer)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Simulator_TDS.SubS_TDSPackage.D55)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
End Class
End Namespace
