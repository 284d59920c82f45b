' Simulation core behind the Gen_T2 button. The constructor registers one output port, "outp",
' that carries PulsedOut values. Bind links it to the T2in_Power_Off_Detected port of the cores
' named "SubS_TDS.F2gen".
Imports EULYNX_Profile.Data_Types

Namespace Simulator_TDS.SubS_TDSPackage
Public Class Gen_T2_PulseButton_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim otherSim As SySimFWK.OSimDeviceCore = Nothing

        ' Earlier bindings are dropped first, so calling Bind again rebuilds the wiring from
        ' scratch.
        MyBase.UnBind()
        ' If no core has this name, the loop runs zero times and outp stays unbound.
        For Each otherSim In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F2gen")
            BindPort(otherSim, "outp", "T2in_Power_Off_Detected", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        MyBase.SetStudioId("06025118-6725-4b71-a254-67b378b9cce2")
        Dim port As Object = New OutputPort_outp("outp", Me, D)
        port.SetStudioId("dfb2f930-b949-49c6-8469-90c39d594896")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of PulsedOut)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Gen_T2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
