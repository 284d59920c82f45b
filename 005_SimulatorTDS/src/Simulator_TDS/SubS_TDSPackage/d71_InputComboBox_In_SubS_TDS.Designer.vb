Namespace Simulator_TDS.SubS_TDSPackage
Public Class d71_InputComboBox_In_SubS_TDS
  Inherits SySimFWK.OSimDeviceCore

  Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
    Dim COut As SySimFWK.OSimDeviceCore = Nothing

    UnBind()
    For Each CE In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1")
      COut = CE
      BindPort(COut, "outp", "d70in_Mode_Of_FC", ErrList)
    Next
  End Sub


  Public Sub New(N As String, D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
    MyBase.New(D, N)
    SetStudioId("55160cf8-1b04-4fc4-8c49-0ce54f119c20")
    CObj(New OutputPort_outp("outp", Me, D)).SetStudioId("1dde8da4-5f72-43fc-b26d-51317594e87c")
  End Sub

  Public Class OutputPort_outp
    Inherits SySimFWK.OOutputPort(Of String)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As d71)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

End Class
End Namespace
