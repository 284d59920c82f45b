''' <summary>
''' Bringing up the EfeS of the point (EST, SMI) and the PDI between interlocking (S_SCI) and point
''' (F_SCI), as the user does it on the first two tab pages.
''' </summary>
Public Class EstPdiJobTests

    ''' <summary>
    ''' The point form names these controls differently from the level crossing form; for example,
    ''' the primary PDI state here is Out_S_SCI_d501.
    ''' </summary>
    Private Const EstState = "Out_EST_d511", EstSubState = "Out_EST_d521"
    Private Const PrimState = "Out_S_SCI_d501", SecState = "Out_SCI_d501", PrimCloseReason = "Out_S_SCI_D601"

    <Fact>
    Public Sub PowerOnBootsTheEfeSAndReadiesThePointMachines()
        Using S As New Sim()
            Assert.Equal("NO_OPERATING_VOLTAGE", S.Text(EstState))
            S.Press("In_EST_T11")
            Assert.Equal("BOOTING", S.Text(EstState))
            S.Press("In_EST_T41")
            Assert.Equal("INITIALISING", S.Text(EstState))
            Assert.Equal("WAITING_FOR_PDI_OR_MAINTENANCE", S.Text(EstSubState))
            ' Stop_PM11 must already be lit after boot, before any command or connection.
            Assert.True(S.Lit("Stop_PM11"))
        End Using
    End Sub

    <Fact>
    Public Sub SilNotFulfilledPutsTheEfeSInFallback()
        Using S As New Sim()
            S.Boot()
            ' In_EST_T51 pressed right after Boot sends the EfeS to FALLBACK_MODE instead of
            ' leaving it waiting for the PDI.
            S.Press("In_EST_T51")
            Assert.Equal("FALLBACK_MODE", S.Text(EstState))
        End Using
    End Sub

    <Fact>
    Public Sub DataUpdateOverSmiHoldsTheEfeSBack()
        Using S As New Sim()
            S.SetSlider("In_EST_D201", 1)
            S.Boot()
            Assert.Equal("WAITING_FOR_DATA_UPDATE", S.Text(EstSubState))
            S.Press("In_SMI_T71")
            Assert.Equal("WAITING_FOR_PDI_OR_MAINTENANCE", S.Text(EstSubState))
        End Using
    End Sub

    <Fact>
    Public Sub ConnectReachesEstablishedAndReportsThePoint()
        Using S As New Sim()
            S.Boot()
            ' On this form the PDI is enabled by In_S_SCI_T491 and connected by In_SCI_T51, not by
            ' the button names the level crossing form uses.
            Assert.Contains("Out_S_SCI_T61", S.Press("In_S_SCI_T491"))
            ' The names returned by the 20-step T5 press are kept because the point's status
            ' report, Out_Bl7_t321, must appear among them.
            Dim Lit = S.Press("In_SCI_T51", 20)
            Assert.Equal("ESTABLISHED", S.Text(PrimState))
            Assert.Equal("ESTABLISHED", S.Text(SecState))
            Assert.Equal("OPERATIONAL", S.Text(EstState))
            ' The status report of the point: its position and its ability to move.
            Assert.Contains("Out_Bl7_t321", Lit)
            Assert.Equal("LEFT", S.Text("Out_Bl7_d321"))
            Assert.Equal("ABLE_TO_MOVE", S.Text("Out_Bl7_d331"))
        End Using
    End Sub

    <Fact>
    Public Sub OtherPdiVersionIsRequested()
        Using S As New Sim()
            ' In_SCI_D31 set to 2 before boot makes the versions differ. The exchange then returns
            ' Out_S_SCI_T62 and stops at OTHER_VERSION_REQUIRED.
            S.SetText("In_SCI_D31", "2")
            S.Boot()
            S.Press("In_S_SCI_T491")
            Dim Lit = S.Press("In_SCI_T51", 20)
            Assert.Contains("Out_S_SCI_T62", Lit)
            Assert.Equal("OTHER_VERSION_REQUIRED", S.Text(PrimState))
        End Using
    End Sub

    <Fact>
    Public Sub ProtocolErrorTerminatesTheConnection()
        Using S As New Sim()
            S.Connect()
            S.Press("In_S_SCI_T201")
            Assert.Equal("IMPERMISSIBLE", S.Text(PrimState))
            Assert.Equal("EIL Protocol Error", S.Text(PrimCloseReason))
            Assert.NotEqual("ESTABLISHED", S.Text(SecState))
            ' The point reports are no longer shown once the connection is gone.
            Assert.Equal("", S.Text("Out_Bl7_d321"))
        End Using
    End Sub
End Class
