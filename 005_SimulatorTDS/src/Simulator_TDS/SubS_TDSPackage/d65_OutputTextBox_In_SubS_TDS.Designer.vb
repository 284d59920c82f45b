Namespace Simulator_TDS.SubS_TDSPackage
Public Class d65_OutputTextBox_In_SubS_TDS
  Inherits SySimFWK.OSimDeviceCore

  Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
    UnBind()
  End Sub

  Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
    MyBase.New(D, N)
    SetStudioId("75e0ebcf-07f6-4058-b2f3-b7cdf5c04da7")
    CObj(New InputPort_inp("inp", Me, D)).SetStudioId("b25b81b3-6a84-4a45-a100-8af73ac864ad")
  End Sub


  Public Class InputPort_inp
    Inherits SySimFWK.OInputPort(Of String)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As d65)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class


End Class


End Namespace
