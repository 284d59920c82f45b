Namespace Simulator_TDS.SubS_TDSPackage
Public Class d66_BoolIndicator_In_SubS_TDS
  Inherits SySimFWK.OSimDeviceCore

  Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
    UnBind()
  End Sub

  Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolIndicator.BoolIndicator)
    MyBase.New(D, N)
    SetStudioId("6fb8238d-9992-4371-b22d-b076dbbad145")
    CObj(New InputPort_inp("inp", Me, D)).SetStudioId("0289a7c9-792f-4865-9a01-77b2ebd457ad")
  End Sub


  Public Class InputPort_inp
    Inherits SySimFWK.OInputPort(Of Boolean)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As d66)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class


End Class


End Namespace
