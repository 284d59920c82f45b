' Builds the simulation core for an SMI_T21X indicator and gives it one input port, inp, which
' receives PulsedIn values and is owned by that indicator.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types

Namespace Simulator_IO.SubS_IO_SRPackage

  Partial Public Class SMI_T21X_PulseIndicator_In_SubS_IO_SR

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
      MyBase.New(CType(D, OISimDevice), N)
      SetStudioId("b6b796f7-9acc-4c6f-ab12-c0737edcd6c0")
      ' The name inp must match the one GetSimCore looks up. D must really be an SMI_T21X, or the
      ' cast throws.
      Dim P As Object = New InputPort_inp("inp", Me, CType(D, SMI_T21X))
      P.SetStudioId("4bdc988b-c72c-4441-a23c-6542d43e56a8")
    End Sub

    Public Class InputPort_inp
      Inherits OInputPort(Of PulsedIn)

      Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SMI_T21X)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

  End Class

End Namespace
