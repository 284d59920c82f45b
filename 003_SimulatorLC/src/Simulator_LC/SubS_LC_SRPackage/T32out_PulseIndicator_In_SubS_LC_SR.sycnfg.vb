' Builds the device core for T32out with a fixed studio identifier and one PulsedIn input port,
' inp, owned by the control that is passed in.
Imports SySimFWK

Namespace Simulator_LC.SubS_LC_SRPackage
Partial Public Class T32out_PulseIndicator_In_SubS_LC_SR

#Region "Constructors"

  Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
    MyBase.New(D, N)

    MyBase.SetStudioId("ebabdc9f-3762-4de9-b2c6-2665432cdf22")

    Dim Port As Object = Nothing

    ' D is narrowed at run time to T32out for the port's owner, so it must really be a T32out,
    ' which GetSimCore provides; because Port is Object, SetStudioId is late-bound.
    Port = New T32out_PulseIndicator_In_SubS_LC_SR.InputPort_inp("inp", Me, D)
    Port.SetStudioId("daa80edb-133e-4196-ae80-c7dc00e06daa")

  End Sub

#End Region

#Region "Ports"

  Public Class InputPort_inp
    Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

    Public Sub New(ByVal N As String, _
                   ByVal Core As OSimDeviceCore, _
                   ByVal PortOwner As T32out)
      MyBase.New(N, Core, PortOwner)
    End Sub

  End Class

#End Region

End Class
End Namespace
