' Simulation core behind the Gen_T21 button. The constructor registers one output port, "outp",
' that carries PulsedOut values. Bind links it to the T21in_Formal_Telegram_Error port of the
' cores named "SubS_TDS.S1Gen".
Imports EULYNX_Profile.Data_Types

Namespace Simulator_TDS.SubS_TDSPackage
Public Class Gen_T21_PulseButton_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim otherSim As SySimFWK.OSimDeviceCore = Nothing

        ' Earlier bindings are dropped first, so calling Bind again rebuilds the wiring from
        ' scratch.
        MyBase.UnBind()
        ' If no core has this name, the loop runs zero times and outp stays unbound.
        For Each otherSim In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.S1Gen")
            BindPort(otherSim, "outp", "T21in_Formal_Telegram_Error", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        MyBase.SetStudioId("da2c3f9f-c675-4db2-b840-97f5437df628")
        Dim port As Object = New OutputPort_outp("outp", Me, D)
        port.SetStudioId("fb6689a8-25a1-41db-9344-73a00c996344")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of PulsedOut)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Gen_T21)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
