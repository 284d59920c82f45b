' Builds the device core for T45in_Reset_Severe_Error with a fixed studio identifier and a single
' PulsedOut output port, outp, owned by the button.
Imports SySimFWK

Namespace Simulator_LC.SubS_LC_SRPackage
Partial Public Class T45in_Reset_Severe_Error_PulseButton_In_SubS_LC_SR

#Region "Constructors"

  Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
    MyBase.New(D, N)

    MyBase.SetStudioId("d119c034-ad00-4fd6-bab0-a21124c3fd3d")

    Dim Port As Object = Nothing

    ' The owner parameter is typed T45in_Reset_Severe_Error, so D is narrowed at run time and must
    ' be one; Port is Object, which makes SetStudioId late-bound.
    Port = New T45in_Reset_Severe_Error_PulseButton_In_SubS_LC_SR.OutputPort_outp("outp", Me, D)
    Port.SetStudioId("1c2a5e39-28a9-4b4d-8920-03534729ae8a")

  End Sub

#End Region

#Region "Ports"

  Public Class OutputPort_outp
    Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

    Public Sub New(ByVal N As String, _
                   ByVal Core As OSimDeviceCore, _
                   ByVal PortOwner As T45in_Reset_Severe_Error)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

#End Region

End Class
End Namespace
