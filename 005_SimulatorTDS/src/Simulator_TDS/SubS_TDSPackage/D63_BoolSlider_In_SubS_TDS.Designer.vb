Namespace Simulator_TDS.SubS_TDSPackage
Public Class D63_BoolSlider_In_SubS_TDS
  Inherits SySimFWK.OSimDeviceCore

  Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
    Dim COut As SySimFWK.OSimDeviceCore = Nothing

    UnBind()
    For Each CE In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F13")
      COut = CE
      BindPort(COut, "outp", "D63in_Critical_Failure_TDP", ErrList)
    Next
  End Sub


  Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
    MyBase.New(D, N)
    SetStudioId("50a98d0b-f8b3-4326-9d00-2873374a74b4")
    CObj(New OutputPort_outp("outp", Me, D)).SetStudioId("1edfff7e-cd4b-4dc2-b78e-5805fffc76a8")
  End Sub

  Public Class OutputPort_outp
    Inherits SySimFWK.OOutputPort(Of Boolean)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As D63)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

End Class
End Namespace
