Namespace Simulator_TDS.SubS_TDSPackage
Public Class d69_OutputTextBox_In_SubS_TDS
  Inherits SySimFWK.OSimDeviceCore

  Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
    UnBind()
  End Sub

  Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
    MyBase.New(D, N)
    SetStudioId("91459362-29aa-46b6-b0ab-34fe58c636c6")
    CObj(New InputPort_inp("inp", Me, D)).SetStudioId("5781b0a1-8121-4480-95f1-77eacfd51430")
  End Sub


  Public Class InputPort_inp
    Inherits SySimFWK.OInputPort(Of String)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As d69)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class


End Class


End Namespace
