Namespace Simulator_TDS.SubS_TDSPackage
Public Class d68_OutputTextBox_In_SubS_TDS
  Inherits SySimFWK.OSimDeviceCore

  Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
    UnBind()
  End Sub

  Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
    MyBase.New(D, N)
    SetStudioId("0f3373e5-407f-4bfb-8079-44c94598874b")
    CObj(New InputPort_inp("inp", Me, D)).SetStudioId("6d77a81b-4e6b-47ae-8975-4c368e189699")
  End Sub


  Public Class InputPort_inp
    Inherits SySimFWK.OInputPort(Of String)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As d68)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class


End Class


End Namespace
