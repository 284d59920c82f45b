' Builds the simulation core for an SMI_T6X button and gives it one output port, outp, which
' carries PulsedOut values and is owned by that button.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types

Namespace Simulator_IO.SubS_IO_SRPackage

  Partial Public Class SMI_T6X_PulseButton_In_SubS_IO_SR

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      MyBase.New(CType(D, OISimDevice), N)
      SetStudioId("db5e1021-0fe3-486c-9bb5-496481d185c2")
      ' The name outp must match the one GetSimCore looks up and the one Bind connects. D must
      ' really be an SMI_T6X, or the cast throws.
      Dim P As Object = New OutputPort_outp("outp", Me, CType(D, SMI_T6X))
      P.SetStudioId("2d3970d9-22c7-4c06-aa9b-3de0cceb00fa")
    End Sub

    Public Class OutputPort_outp
      Inherits OOutputPort(Of PulsedOut)

      Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SMI_T6X)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

  End Class

End Namespace
