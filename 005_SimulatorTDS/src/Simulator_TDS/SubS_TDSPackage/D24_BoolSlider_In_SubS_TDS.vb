' Simulation core for D24 holding one Boolean output port, outp, which Bind attaches to input
' D24in_Con_Use_DRFC of each core named SubS_TDS.F3.
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class D24_BoolSlider_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Me.UnBind()
        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F3")
            Me.BindPort(DestCore, "outp", "D24in_Con_Use_DRFC", ErrList)
        Next
    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("95c33a25-1dcd-496a-b4ea-52d64d3cc6e8")
        Dim P As Object
        ' The outp name must match the lookups in D24.GetSimCore and Bind; D has to be a D24 for
        ' the narrowing to PortOwner to succeed.
        P = New OutputPort_outp("outp", Me, D)
        P.SetStudioId("6cb21c6f-65b0-467f-8672-e3442c34f0dd")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As D24)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
