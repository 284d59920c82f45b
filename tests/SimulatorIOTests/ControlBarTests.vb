Imports System.Windows.Forms

Public Class ControlBarTests

    <Fact>
    Public Sub StartGateEnablesRunAndRunAdvancesTheClock()
        Using S As New SimDriver()
            ' The constructor's start gate already enabled Run. Run then advances the clock on its
            ' own, so the loop pumps messages for up to five seconds until the time leaves 0.000.
            Assert.True(S.Bar.OCRun.Enabled)
            S.Bar.OCRun.PerformClick()
            Dim Until As Date = Now.AddSeconds(5)
            Do While S.Bar.OCTime.Text = "0.000" AndAlso Now < Until
                Application.DoEvents()
            Loop
            Assert.NotEqual("0.000", S.Bar.OCTime.Text)
            Assert.Equal("NO_OPERATING_VOLTAGE", S.Text("EsT_EfeS_Gen1"))
        End Using
    End Sub

    <Fact>
    Public Sub PauseStartsSuspendedAndEachStepAdvancesOneTenth()
        Using S As New SimDriver()
            ' Pause from halt holds the clock at 0.000, and three steps give 0.300, one tenth per
            ' step.
            S.StartPaused()
            Assert.Equal("0.000", S.Bar.OCTime.Text)
            S.Steps(3)
            Assert.Equal("0.300", S.Bar.OCTime.Text)
        End Using
    End Sub

End Class
