' Defines the simulation core for the Out_S_SCI_LC_T9 device. Bind calls the base UnBind. The
' constructor names the core, sets its studio id and creates one PulsedIn input port "inp" owned
' by D, so D must be an Out_S_SCI_LC_T9 at run time.
Imports Simulator_LC
Imports SMSupport
Imports SySimFWK

Namespace Simulator_LC.SubS_LC_SRPackage

Public Class Out_S_SCI_LC_T9_PulseIndicator_In_SubS_LC_SR
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        MyBase.UnBind()
    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        MyBase.SetStudioId("e46fe958-7968-4c8e-9130-1805c3d946f3")
        Dim P As Object = New InputPort_inp("inp", Me, D)
        P.SetStudioId("309abe4e-a4c2-4a48-bb9e-601349a45151")
    End Sub

    Public Class InputPort_inp
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Out_S_SCI_LC_T9)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
