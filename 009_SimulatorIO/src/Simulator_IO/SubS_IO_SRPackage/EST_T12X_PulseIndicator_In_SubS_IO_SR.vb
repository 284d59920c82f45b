' Simulator core for a pulse indicator, with one input port, inp, that carries PulsedIn values.
' Its Bind only calls UnBind because the core has no outputs to link.
Imports System
Imports SySimFWK
Imports SMSupport

Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.PulseIndicator

Namespace Simulator_IO.SubS_IO_SRPackage
Public Class EST_T12X_PulseIndicator_In_SubS_IO_SR
    Inherits Global.SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As Global.SySimFWK.OErrorList)
        Dim DestDev As Global.SySimFWK.OSimDeviceCore = Nothing
        UnBind()
    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        Me.SetStudioId("7d4d2a01-f4e2-450a-87d5-acf49e217cd1")
        Dim P As Object = New InputPort_inp("inp", Me, D)
        P.SetStudioId("ec5c05f6-3023-4e5d-9860-d63ac816d4a0")
    End Sub

    ''' <summary>
    ''' The value type is PulsedIn from the profile data types, and the owner is typed as EST_T12X.
    ''' </summary>
    Class InputPort_inp
        Inherits Global.SySimFWK.OInputPort(Of Global.EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As Global.SySimFWK.OSimDeviceCore, ByVal PortOwner As EST_T12X)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class

End Namespace
