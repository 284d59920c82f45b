' Builds the simulation core for an SMI_T8X button and gives it one output port, outp, which
' carries PulsedOut values and is owned by that button.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types

Namespace Simulator_IO.SubS_IO_SRPackage


  Partial Public Class SMI_T8X_PulseButton_In_SubS_IO_SR

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      MyBase.New(CType(D, OISimDevice), N)
      SetStudioId("e79105a3-f1ab-45bc-8e54-f5018968ec94")
      ' The name outp must match the one GetSimCore looks up and the one Bind connects. D must
      ' really be an SMI_T8X, or the cast throws.
      Dim P As Object = New OutputPort_outp("outp", Me, CType(D, SMI_T8X))
      P.SetStudioId("d32e8609-687d-4f41-b6f5-51ac01befff9")
    End Sub

    Public Class OutputPort_outp
      Inherits OOutputPort(Of PulsedOut)

      Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SMI_T8X)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

  End Class

End Namespace
