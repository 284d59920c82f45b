Namespace Simulator_TDS.SubS_TDSPackage
Public Class d64_OutputTextBox_In_SubS_TDS
  Inherits SySimFWK.OSimDeviceCore

  Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
    UnBind()
  End Sub

  Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
    MyBase.New(D, N)
    SetStudioId("137c623f-7e85-45ad-bedb-0cb8b1ab5a11")
    CObj(New InputPort_inp("inp", Me, D)).SetStudioId("de0446ca-1ea2-4806-ba6e-5041c751084a")
  End Sub


  Public Class InputPort_inp
    Inherits SySimFWK.OInputPort(Of String)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As d64)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class


End Class


End Namespace
