Namespace Simulator_TDS.SubS_TDSPackage
Public Class d67_OutputTextBox_In_SubS_TDS
  Inherits SySimFWK.OSimDeviceCore

  Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
    UnBind()
  End Sub

  Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
    MyBase.New(D, N)
    SetStudioId("f1862dd8-87bb-407a-9de9-0d1dccb9a261")
    CObj(New InputPort_inp("inp", Me, D)).SetStudioId("ba103df9-ea7b-4139-85da-73fde3da139f")
  End Sub


  Public Class InputPort_inp
    Inherits SySimFWK.OInputPort(Of String)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As d67)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class


End Class


End Namespace
