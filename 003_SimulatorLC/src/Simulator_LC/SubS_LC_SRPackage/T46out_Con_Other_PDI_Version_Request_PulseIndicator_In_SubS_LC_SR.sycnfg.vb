' Builds the device core for T46out_Con_Other_PDI_Version_Request with a fixed studio identifier
' and one input port, inp, which carries PulsedIn values and is owned by the indicator control.
Imports SySimFWK

Namespace Simulator_LC.SubS_LC_SRPackage
Partial Public Class T46out_Con_Other_PDI_Version_Request_PulseIndicator_In_SubS_LC_SR

#Region "Constructors"

  Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
    MyBase.New(D, N)

    MyBase.SetStudioId("be845a9f-0511-4a3c-9d38-692f24bd4173")

    Dim Port As Object = Nothing

    ' D is narrowed at run time to T46out_Con_Other_PDI_Version_Request for the port owner, so it
    ' must be one; because Port is Object, SetStudioId is late-bound.
    Port = New T46out_Con_Other_PDI_Version_Request_PulseIndicator_In_SubS_LC_SR.InputPort_inp("inp", Me, D)
    Port.SetStudioId("b274fa8f-c30e-4cdd-931d-be88777c82d3")

  End Sub

#End Region

#Region "Ports"

  Public Class InputPort_inp
    Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

    Public Sub New(ByVal N As String, _
                   ByVal Core As OSimDeviceCore, _
                   ByVal PortOwner As T46out_Con_Other_PDI_Version_Request)
      MyBase.New(N, Core, PortOwner)
    End Sub

  End Class

#End Region

End Class
End Namespace
