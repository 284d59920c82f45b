' Simulation core for D23: one Boolean output port named outp, bound by Bind to input
' D23in_Con_Use_FC_P_A on every core named SubS_TDS.F3.
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class D23_BoolSlider_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Me.UnBind()
        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F3")
            Me.BindPort(DestCore, "outp", "D23in_Con_Use_FC_P_A", ErrList)
        Next
    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("e3a5cf17-e042-48d3-a191-64f07c49acba")
        Dim P As Object
        ' Passing D where a D23 is expected relies on implicit narrowing, which fails at runtime
        ' unless D is a D23.
        P = New OutputPort_outp("outp", Me, D)
        P.SetStudioId("7128abba-9e64-49c8-9cf8-bdefb7bf998a")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As D23)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
