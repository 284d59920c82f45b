' Simulation core behind the Gen_T12N indicator. The constructor registers one input port, "inp",
' that carries PulsedIn values. Bind only clears earlier bindings, so this core creates no
' connections of its own.
Imports EULYNX_Profile.Data_Types

Namespace Simulator_TDS.SubS_TDSPackage
Public Class Gen_T12N_PulseIndicator_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim otherSim As SySimFWK.OSimDeviceCore = Nothing

        MyBase.UnBind()
    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        MyBase.SetStudioId("3deafe4a-b5d6-480b-902c-b3e132e79275")
        ' The port registers itself with this core as "inp", the name Gen_T12N.GetSimCore later
        ' looks up.
        Dim port As Object = New InputPort_inp("inp", Me, D)
        port.SetStudioId("115ef518-d3c7-4142-a70e-0dfe60445070")
    End Sub

    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of PulsedIn)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Gen_T12N)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
