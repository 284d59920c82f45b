' Builds the device core for T44in_Initiate_Maintenance with a fixed studio identifier and one
' output port, outp, which carries PulsedOut values and is owned by the button.
Imports SySimFWK

Namespace Simulator_LC.SubS_LC_SRPackage
Partial Public Class T44in_Initiate_Maintenance_PulseButton_In_SubS_LC_SR

#Region "Constructors"

  Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
    MyBase.New(D, N)

    MyBase.SetStudioId("09c9cbdb-8c9f-4955-983a-2770d1e33979")

    Dim Port As Object = Nothing

    ' D is narrowed at run time to T44in_Initiate_Maintenance for the port owner, so it must be
    ' one; because Port is Object, SetStudioId is late-bound.
    Port = New T44in_Initiate_Maintenance_PulseButton_In_SubS_LC_SR.OutputPort_outp("outp", Me, D)
    Port.SetStudioId("40d78244-a852-4250-a011-4163bce37414")

  End Sub

#End Region

#Region "Ports"

  Public Class OutputPort_outp
    Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

    Public Sub New(ByVal N As String, _
                   ByVal Core As OSimDeviceCore, _
                   ByVal PortOwner As T44in_Initiate_Maintenance)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

#End Region

End Class
End Namespace
