' Builds the device core for T34out with a fixed studio identifier and one input port, inp, which
' carries PulsedIn values and is owned by the control D.
Imports SySimFWK

Namespace Simulator_LC.SubS_LC_SRPackage
Partial Public Class T34out_PulseIndicator_In_SubS_LC_SR

#Region "Constructors"

  Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
    MyBase.New(D, N)

    MyBase.SetStudioId("3a407a85-4c50-4424-b66f-2679020c238a")

    Dim Port As Object = Nothing

    ' Because the port takes a T34out as owner, D is narrowed at run time and must be a T34out;
    ' Port being Object makes SetStudioId late-bound.
    Port = New T34out_PulseIndicator_In_SubS_LC_SR.InputPort_inp("inp", Me, D)
    Port.SetStudioId("705c5571-9057-45d5-a8f4-97e3701153bc")

  End Sub

#End Region

#Region "Ports"

  Public Class InputPort_inp
    Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

    Public Sub New(ByVal N As String, _
                   ByVal Core As OSimDeviceCore, _
                   ByVal PortOwner As T34out)
      MyBase.New(N, Core, PortOwner)
    End Sub

  End Class

#End Region

End Class
End Namespace
