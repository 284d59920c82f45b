Imports SySimFWK
Imports SMSupport.ExtensionMethods

Namespace Simulator_TDS.SubS_TDSPackage

''' <summary>
''' Core SimC for D36 control.
''' </summary>
Public Class D36_OutputTextBox_In_SubS_TDS : Inherits OSimDeviceCore
	''' <summary>
	''' Essential for connecting to other core
	''' </summary>
	Public Overrides Sub Bind(ErrList As OErrorList)
		MyBase.UnBind
	End Sub

   Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox) 'Connect SimC with D specific Device class
      MyBase.New(D, N)
      SetStudioId("52b09c3a-290c-4f95-8555-b4a89ad2dad4")
		Call CObj(New InputPort_inp("inp", Me, CType(D, Simulator_TDS.SubS_TDSPackage.D36))).SetStudioId("d2d8d5ce-77e7-445f-9302-095c65abba70") 'Compatible with String Input Value
   End Sub

	Public Class InputPort_inp : Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Simulator_TDS.SubS_TDSPackage.D36)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
End Class
End Namespace
