' Builds the simulation core for an SMI_T7X button and gives it one output port, outp, which
' carries PulsedOut values and is owned by that button.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types

Namespace Simulator_IO.SubS_IO_SRPackage

  Partial Public Class SMI_T7X_PulseButton_In_SubS_IO_SR

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      MyBase.New(CType(D, OISimDevice), N)
      SetStudioId("cea781ef-55de-4f3e-b1d4-afbb9b8b3235")
      ' The name outp must match the one GetSimCore looks up and the one Bind connects. D must
      ' really be an SMI_T7X, or the cast throws.
      Dim P As Object = New OutputPort_outp("outp", Me, CType(D, SMI_T7X))
      P.SetStudioId("d526ddb6-9988-4b9d-976f-98eceb3ffbfb")
    End Sub

    Public Class OutputPort_outp
      Inherits OOutputPort(Of PulsedOut)

      Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SMI_T7X)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

  End Class

End Namespace
