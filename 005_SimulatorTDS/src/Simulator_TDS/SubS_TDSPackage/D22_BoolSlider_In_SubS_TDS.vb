' Simulation core for D22 with a single Boolean output port outp, which Bind connects to input
' D22in_Con_Use_FC_P on each core named SubS_TDS.F3.
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class D22_BoolSlider_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Me.UnBind()
        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F3")
            Me.BindPort(DestCore, "outp", "D22in_Con_Use_FC_P", ErrList)
        Next
    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("b7283ce1-e659-4b79-a602-bf1a8139f158")
        Dim P As Object
        ' The port owner is typed D22, so the slider given to this constructor must be a D22 or
        ' the implicit cast throws at runtime.
        P = New OutputPort_outp("outp", Me, D)
        P.SetStudioId("778ff908-72d6-424e-8584-8563db2c8677")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As D22)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
