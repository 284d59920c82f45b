' Simulation core behind the Gen_T12 indicator. The constructor registers one input port, "inp",
' that carries PulsedIn values. Bind only clears earlier bindings, so this core creates no
' connections of its own.
Imports EULYNX_Profile.Data_Types

Namespace Simulator_TDS.SubS_TDSPackage
Public Class Gen_T12_PulseIndicator_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim otherSim As SySimFWK.OSimDeviceCore = Nothing

        MyBase.UnBind()
    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        MyBase.SetStudioId("3f8d859c-397e-4807-b0da-a87760859364")
        ' The port registers itself with this core as "inp", the name Gen_T12.GetSimCore later
        ' looks up.
        Dim port As Object = New InputPort_inp("inp", Me, D)
        port.SetStudioId("f1858028-18a1-40df-a72c-58cb03c231b4")
    End Sub

    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of PulsedIn)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Gen_T12)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
