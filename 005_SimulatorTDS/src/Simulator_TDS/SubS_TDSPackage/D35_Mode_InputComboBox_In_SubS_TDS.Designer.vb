Imports SySimFWK
Imports SMSupport.ExtensionMethods

Namespace Simulator_TDS.SubS_TDSPackage

''' <summary>
''' Core SimC for D35_Mode control.
''' </summary>
Public Class D35_Mode_InputComboBox_In_SubS_TDS : Inherits OSimDeviceCore
	''' <summary>
	''' Essential for connecting to other core
	''' </summary>
	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim core As OSimDeviceCore = Nothing
		MyBase.UnBind
		For Each core In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F9")
			BindPort(core, "outp", "D35in_Mode_Of_FC", ErrList)
		Next
	End Sub

   Public Sub New(N As String, D As EULYNX_Profile.Controls.InputComboBox.InputComboBox) 'Connect SimC with D specific Device class
      MyBase.New(D, N)
      SetStudioId("58a7cc8b-343b-418b-9af1-f401ab3a75f8")
		Call CObj(New OutputPort_outp("outp", Me, CType(D, Simulator_TDS.SubS_TDSPackage.D35_Mode))).SetStudioId("d53f6819-c051-41e3-8823-af5fd857ed83") 'Compatible with String Output Value
   End Sub

	Public Class OutputPort_outp : Inherits OOutputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Simulator_TDS.SubS_TDSPackage.D35_Mode)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
End Class
End Namespace
