' Simulation core behind the Gen_T21N button. The constructor registers one output port, "outp",
' that carries PulsedOut values. Bind links it to the T21in_Formal_Telegram_Error port of the
' cores named "SubS_TDS.F1gen".
Imports EULYNX_Profile.Data_Types

Namespace Simulator_TDS.SubS_TDSPackage
Public Class Gen_T21N_PulseButton_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim otherSim As SySimFWK.OSimDeviceCore = Nothing

        ' Earlier bindings are dropped first, so calling Bind again rebuilds the wiring from
        ' scratch.
        MyBase.UnBind()
        ' If no core has this name, the loop runs zero times and outp stays unbound.
        For Each otherSim In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1gen")
            BindPort(otherSim, "outp", "T21in_Formal_Telegram_Error", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        MyBase.SetStudioId("c1da2a80-ebbc-482b-8a8c-b31e5f849b07")
        Dim port As Object = New OutputPort_outp("outp", Me, D)
        port.SetStudioId("295df120-10da-473d-b61d-e46adcb68cd2")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of PulsedOut)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Gen_T21N)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
