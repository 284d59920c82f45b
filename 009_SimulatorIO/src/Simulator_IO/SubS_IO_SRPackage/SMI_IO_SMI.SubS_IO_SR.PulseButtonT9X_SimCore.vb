' Builds the simulation core for an SMI_T9X button and gives it one output port, outp, which
' carries PulsedOut values and is owned by that button.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types

Namespace Simulator_IO.SubS_IO_SRPackage

  Partial Public Class SMI_T9X_PulseButton_In_SubS_IO_SR

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      MyBase.New(CType(D, OISimDevice), N)
      SetStudioId("56f03bf3-8522-46af-b8e0-7378d37a7735")
      ' The name outp must match the one GetSimCore looks up and the one Bind connects. D must
      ' really be an SMI_T9X, or the cast throws.
      Dim P As Object = New OutputPort_outp("outp", Me, CType(D, SMI_T9X))
      P.SetStudioId("3a850d8a-b3de-425d-89af-97629488d676")
    End Sub

    Public Class OutputPort_outp
      Inherits OOutputPort(Of PulsedOut)

      Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SMI_T9X)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

  End Class

End Namespace
