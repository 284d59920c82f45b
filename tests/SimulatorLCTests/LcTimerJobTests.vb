''' <summary>
''' The EfeS's own LC rules: the initial LCPF activation (D55), the closure-time monitor (D63, D54,
''' D68) and the deactivation after a lost PDI (D64, D56) in F_Monitor_Time_Values.
''' </summary>
Public Class LcTimerJobTests

    <Fact>
    Public Sub InitialActivationIsConfigured()
        Using S As New Sim()
            S.SetSlider("In_F_SCI_LC_D551", 1)
            Dim Lit = S.Press("In_F_EST_T11")
            Assert.Contains("T31out1", Lit)
            Assert.DoesNotContain("T32out1", Lit)
        End Using
    End Sub

    <Fact>
    Public Sub ClosureTimeOverrunIsReportedAsAFailure()
        Using S As New Sim()
            S.SetSlider("In_F_LC_D631", 1)
            S.SetText("In_F_LC_D611", "300")
            S.Choose("In_F_LC_D681", "critical failure report")
            S.Connect()
            S.Choose("In_S_SCI_LC_DT11", "Activation")
            S.Press("In_S_SCI_LC_T11", 12)
            Assert.Equal("Closure time overrun occurred", S.Text("Out_S_SCI_LC_DT611"))
            Assert.Equal("A critical failure is present", S.Text("Out_S_SCI_LC_DT721"))
        End Using
    End Sub

    <Fact>
    Public Sub LostPdiDeactivatesTheLcAfterTheDelay()
        Using S As New Sim()
            S.SetSlider("In_F_LC_D641", 1)
            S.SetText("In_F_LC_D621", "300")
            S.Connect()
            S.Choose("In_S_SCI_LC_DT11", "Activation")
            S.Press("In_S_SCI_LC_T11")
            Assert.Contains("T32out1", S.Press("T48in_Disable_Or_Disconnect_PDI_EfeS1", 12))
        End Using
    End Sub

End Class
