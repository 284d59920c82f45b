Namespace Simulator_TDS.SubS_TDSPackage
Public Class d75_OutputTextBox_In_SubS_TDS
  Inherits SySimFWK.OSimDeviceCore

  Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
    UnBind()
  End Sub

  Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
    MyBase.New(D, N)
    SetStudioId("db8bcda8-0eb9-459c-b91b-f896352725a4")
    CObj(New InputPort_inp("inp", Me, D)).SetStudioId("0632e8ee-49d0-4ac5-a9fd-c577e9ced560")
  End Sub


  Public Class InputPort_inp
    Inherits SySimFWK.OInputPort(Of String)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As d75)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class


End Class


End Namespace
