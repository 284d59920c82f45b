' Builds the device core for T33out with a fixed studio identifier and a single PulsedIn input
' port, inp, whose owner is the control passed as D.
Imports SySimFWK

Namespace Simulator_LC.SubS_LC_SRPackage
Partial Public Class T33out_PulseIndicator_In_SubS_LC_SR

#Region "Constructors"

  Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
    MyBase.New(D, N)

    MyBase.SetStudioId("b5fd9570-cc06-4855-aa71-99354a551a04")

    Dim Port As Object = Nothing

    ' The port owner parameter is a T33out, so D is narrowed at run time and must be one; Port is
    ' declared Object, which makes SetStudioId late-bound.
    Port = New T33out_PulseIndicator_In_SubS_LC_SR.InputPort_inp("inp", Me, D)
    Port.SetStudioId("bce99474-265f-4566-86f7-a4fb2000bd28")

  End Sub

#End Region

#Region "Ports"

  Public Class InputPort_inp
    Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

    Public Sub New(ByVal N As String, _
                   ByVal Core As OSimDeviceCore, _
                   ByVal PortOwner As T33out)
      MyBase.New(N, Core, PortOwner)
    End Sub

  End Class

#End Region

End Class
End Namespace
