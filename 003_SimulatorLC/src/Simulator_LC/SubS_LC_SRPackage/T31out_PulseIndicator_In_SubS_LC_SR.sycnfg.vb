' Builds the device core for T31out with a fixed studio identifier and one input port, inp, which
' carries PulsedIn values and is owned by the T31out control.
Imports SySimFWK

Namespace Simulator_LC.SubS_LC_SRPackage
Partial Public Class T31out_PulseIndicator_In_SubS_LC_SR

#Region "Constructors"

  Public Sub New(ByVal N As String, ByVal D As T31out)
    MyBase.New(D, N)

    Me.SetStudioId("ebabdc9f-3762-4de9-b2c6-2665432cdf22")

    Dim Port As Object = Nothing

    ' Port is typed Object, so the SetStudioId call below is bound late, at run time.
    Port = New T31out_PulseIndicator_In_SubS_LC_SR.InputPort_inp("inp", Me, D)
    Port.SetStudioId("daa80edb-133e-4196-ae80-c7dc00e06daa")

  End Sub

#End Region

#Region "Ports"

  Public Class InputPort_inp
    Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

    Public Sub New(ByVal N As String, _
                   ByVal Core As OSimDeviceCore, _
                   ByVal PortOwner As T31out)
      MyBase.New(N, Core, PortOwner)
    End Sub

  End Class

#End Region

End Class
End Namespace
