Namespace Simulator_TDS.SubS_TDSPackage
Public Class D58_InputIntegerBox_In_SubS_TDS
  Inherits SySimFWK.OSimDeviceCore

  Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
    Dim COut As SySimFWK.OSimDeviceCore = Nothing

    UnBind()
    For Each CE In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F13")
      COut = CE
      BindPort(COut, "outp", "D58_Con_t_TDP_Undefined_Delay", ErrList)
    Next
  End Sub

  Public Sub New(N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
    MyBase.New(D, N)
    SetStudioId("8026a5fb-b224-494d-8434-74241cee95e3")
    CObj(New OutputPort_outp("outp", Me, D)).SetStudioId("d23af56f-3550-4c28-98c6-b141d3447b01")
  End Sub


  Public Class OutputPort_outp
    Inherits SySimFWK.OOutputPort(Of Integer)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As D58)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

End Class


End Namespace
