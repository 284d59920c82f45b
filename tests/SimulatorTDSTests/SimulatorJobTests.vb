''' <summary>
''' One test a job of the train detection simulator, through its form as a user runs it, then the
''' rejections the jobs rest on. Output names: D75 occupancy, D76 able to be forced to clear, D77
''' filling level, D79 reason for failure, D80 change trigger, D82/D84 (T82/T84) FC-P failed and
''' command rejected, D36/T36 maintainer rejection, D64/D65/T64 TDP, D67/D69/T66 track circuit.
''' </summary>
Public Class SimulatorJobTests

    ''' <summary>
    ''' These are the EfeS state and substate and the two PDI states; on this form their controls
    ''' are prefixed with Gen_.
    ''' </summary>
    Private Const EstState = "Gen_d511", EstSubState = "Gen_d521", SecState = "Gen_D50N1", PrimState = "Gen_d501"

    <Fact>
    Public Sub BootingTheEfeSMakesItReadyForThePdi()
        Using S As New Sim()
            ' The TDS Sim takes no step in its constructor, so one step is taken before the first
            ' state is read.
            S.Steps(1)
            Assert.Equal("NO_OPERATING_VOLTAGE", S.Text(EstState))
            S.Press("Gen_T11")
            Assert.Equal("BOOTING", S.Text(EstState))
            S.Press("Gen_T41")
            Assert.Equal("INITIALISING", S.Text(EstState))
            Assert.Equal("WAITING_FOR_PDI_OR_MAINTENANCE", S.Text(EstSubState))
            ' Without T5 the secondary PDI state stays at READY_FOR_PDI_NO_SCP. T21 then drops the
            ' power straight from INITIALISING.
            Assert.Equal("READY_FOR_PDI_NO_SCP", S.Text(SecState))
            S.Press("Gen_T21")
            Assert.Equal("NO_OPERATING_VOLTAGE", S.Text(EstState))
        End Using
    End Sub

    <Fact>
    Public Sub WithMaintenanceDataTheEfeSWaitsForTheDataUpdate()
        Using S As New Sim()
            ' Gen_D201 at 1 before boot holds the EfeS in WAITING_FOR_DATA_UPDATE.
            ' Gen_Finish_Data1 releases it, and Gen_Maintenance1 sends it back.
            S.SetSlider("Gen_D201", 1)
            S.Press("Gen_T11")
            S.Press("Gen_T41")
            Assert.Equal("WAITING_FOR_DATA_UPDATE", S.Text(EstSubState))
            S.Press("Gen_Finish_Data1")
            Assert.Equal("WAITING_FOR_PDI_OR_MAINTENANCE", S.Text(EstSubState))
            S.Press("Gen_Maintenance1")
            Assert.Equal("WAITING_FOR_DATA_UPDATE", S.Text(EstSubState))
        End Using
    End Sub

    ''' <summary>
    ''' H1 forwards each maintenance pulse of a step once: one press one event, two pulses two
    ''' (counted where F2gen receives them).
    ''' </summary>
    <Fact>
    Public Sub EachMaintenancePulseIsForwardedOnce()
        Using S As New Sim()
            S.Steps(1)
            ' Both the press and the double pulse get two steps so that the event can reach F2gen
            ' before Received is read.
            S.Press("Gen_Maintenance1", 2)
            Assert.Equal(1, S.Received("SubS_TDS.F2gen", "p3inout", "MDM_Commanded_Maintenance"))
            S.PulseTwice("Gen_Maintenance1", 2)
            Assert.Equal(2, S.Received("SubS_TDS.F2gen", "p3inout", "MDM_Commanded_Maintenance"))
        End Using
    End Sub

    <Fact>
    Public Sub ConnectingThePdiEstablishesItAndReportsTheStatus()
        Using S As New Sim()
            S.Connect()
            ' Connect waits only for a report in D751, so the primary state is polled separately.
            ' Right after connection the section reads Disturbed, with filling level 65535 and
            ' Initial Section State as the trigger.
            Assert.True(S.Until(Function() S.Text(PrimState) = "ESTABLISHED"))
            Assert.Equal("ESTABLISHED", S.Text(SecState))
            Assert.Equal("OPERATIONAL", S.Text(EstState))
            Assert.Equal("Disturbed", S.Text("D751"))
            Assert.Equal("65535", S.Text("D771"))
            Assert.Equal("Initial Section State", S.Text("D801"))
            Assert.Equal("TVPS is in state vacant", S.Text("D671"))
            Assert.Equal("not passed", S.Text("D641"))
        End Using
    End Sub

    <Fact>
    Public Sub AnOtherVersionIsRefusedByTheEfeS()
        Using S As New Sim()
            ' Gen_D3N1 is set to 2 to make the versions differ. The primary state and Gen_D60N1
            ' are each polled with Until, and the secondary side ends at READY_FOR_PDI rather than
            ' ESTABLISHED.
            S.SetText("Gen_D3N1", "2")
            S.Press("Gen_T11")
            S.Press("Gen_T41")
            S.Press("Gen_T51")
            S.Press("Gen_T491", 1)
            Assert.True(S.Until(Function() S.Text(PrimState) = "OTHER_VERSION_REQUIRED"))
            Assert.True(S.Until(Function() S.Text("Gen_D60N1") = "PDI Other Version Required"))
            Assert.Equal("READY_FOR_PDI", S.Text(SecState))
        End Using
    End Sub

    <Fact>
    Public Sub AProtocolErrorOfTheEilClosesThePdi()
        Using S As New Sim()
            S.Connect()
            ' The protocol error press gets one step and Until polls after it. Gen_D601 is read
            ' once the state is IMPERMISSIBLE, and Gen_D60N1 is polled for the same reason text.
            S.Press("Gen_T201", 1)
            Assert.True(S.Until(Function() S.Text(PrimState) = "IMPERMISSIBLE"))
            Assert.Equal("EIL Protocol Error", S.Text("Gen_D601"))
            Assert.True(S.Until(Function() S.Text("Gen_D60N1") = "EIL Protocol Error"))
            Assert.Equal("READY_FOR_PDI", S.Text(SecState))
        End Using
    End Sub

    <Fact>
    Public Sub WheelsOccupyTheSectionAndLeaveItVacant()
        Using S As New Sim()
            S.Connect()
            ' The section is Disturbed after Connect, so it is cleared first. One wheel in
            ' occupies it and one out empties it. A further wheel-out on the vacant section
            ' disturbs it, while D79 stays Operational.
            S.ClearSection()
            S.Press("T371", 1)
            Assert.True(S.Until(Function() S.Text("D751") = "Occupied" AndAlso S.Lit("T751")))
            Assert.Equal("Passing detected", S.Text("D801"))
            S.Press("T381", 1)
            Assert.True(S.Until(Function() S.Text("D751") = "Vacant"))
            S.Press("T381", 1)
            Assert.True(S.Until(Function() S.Text("D751") = "Disturbed"))
            Assert.Equal("Operational", S.Text("D791"))
        End Using
    End Sub

    ''' <summary>
    ''' Two wheel-in pulses of one step count two axles: the section stays occupied after the
    ''' first wheel-out and is vacant after the second.
    ''' </summary>
    <Fact>
    Public Sub TwoWheelsInOneStepCountTwoAxles()
        Using S As New Sim()
            S.Connect()
            S.ClearSection()
            S.PulseTwice("T371", 1)
            Assert.True(S.Until(Function() S.Text("D751") = "Occupied"))
            S.Press("T381", 1)
            ' The default 30 steps of Until must pass without Vacant after the first wheel-out.
            Assert.False(S.Until(Function() S.Text("D751") = "Vacant"), "one wheel-out emptied a section that two wheels entered")
            S.Press("T381", 1)
            Assert.True(S.Until(Function() S.Text("D751") = "Vacant"))
        End Using
    End Sub

    <Fact>
    Public Sub FcUFromTheEilClearsTheSection()
        Using S As New Sim()
            S.Connect()
            S.ClearSection()
            ' ClearSection already waits for Vacant, so this test only checks that the trigger
            ' names the EIL as the source.
            Assert.Equal("Command from EIL", S.Text("D801"))
        End Using
    End Sub

    <Fact>
    Public Sub AForceClearThatIsNotPermittedIsIgnored()
        Using S As New Sim()
            S.Connect()
            ' Without the D211 slider that ClearSection sets, the FC-U is neither carried out nor
            ' rejected: for 15 steps T841 stays dark and D751 stays Disturbed.
            S.Command("FC-U", "T701")
            Assert.False(S.Until(Function() S.Lit("T841") OrElse S.Text("D751") <> "Disturbed", 15))
        End Using
    End Sub

    <Fact>
    Public Sub FcCIsRejectedWhileTheSectionCannotBeForcedToClear()
        Using S As New Sim()
            S.Connect()
            ' D201 permits the FC-C, but D761 is dark, so the command is rejected through T841
            ' with reason Operational and the section stays Disturbed.
            S.SetSlider("D201", 1)
            Assert.False(S.Lit("D761"))
            S.Command("FC-C", "T701")
            Assert.True(S.Until(Function() S.Lit("T841")))
            Assert.Equal("Operational", S.Text("D841"))
            Assert.Equal("Disturbed", S.Text("D751"))
        End Using
    End Sub

    <Fact>
    Public Sub FcCClearsASectionThatCanBeForcedToClear()
        Using S As New Sim()
            S.Connect()
            S.ClearSection()
            ' Two wheels in and one out leave one axle inside. Up to 45 steps are allowed for D761
            ' to light before the FC-C is permitted and sent.
            S.Press("T371")
            S.Press("T371")
            S.Press("T381", 1)
            Assert.True(S.Until(Function() S.Lit("D761"), 45), "two wheels in and one out make the section able to be forced to clear")
            S.SetSlider("D201", 1)
            S.Command("FC-C", "T701")
            Assert.True(S.Until(Function() S.Text("D751") = "Vacant"))
            Assert.Equal("Command from EIL", S.Text("D801"))
        End Using
    End Sub

    <Fact>
    Public Sub FcPWaitsForASweepingTrainThatTheMaintainerConfirms()
        Using S As New Sim()
            S.Connect()
            ' D221 permits the FC-P. The section waits for a sweeping train until the maintainer
            ' confirms with T411, and the maintainer is then recorded as the trigger.
            S.SetSlider("D221", 1)
            S.Command("FC-P", "T701")
            Assert.True(S.Until(Function() S.Text("D751") = "Waiting for sweeping train"))
            S.Press("T411", 1)
            Assert.True(S.Until(Function() S.Text("D751") = "Vacant"))
            Assert.Equal("Command from Maintainer", S.Text("D801"))
        End Using
    End Sub

    <Fact>
    Public Sub FcPAWaitsForTheSweepingTrainAndThenForTheAcknowledgement()
        Using S As New Sim()
            S.Connect()
            ' D231 permits the FC-P-A, which must pass through two waits before the section is
            ' Vacant: first for a sweeping train, then for an acknowledgement.
            S.SetSlider("D231", 1)
            S.Command("FC-P-A", "T701")
            Assert.True(S.Until(Function() S.Text("D751") = "Waiting for sweeping train"))
            S.Press("T371", 1)
            Assert.True(S.Until(Function() S.Text("D751") = "Sweeping train detected"))
            ' After 50 steps, T40 is pressed while the wheel is still inside, and this must not
            ' count as swept. Only after T381 takes the wheel out does T40 move the section to the
            ' acknowledgement wait.
            S.Steps(50)
            ' Sweeping is successful only after a wheel has left again.
            S.Press("T40", 1)
            Assert.False(S.Until(Function() S.Text("D751") <> "Sweeping train detected", 15), "swept while the last wheel went in")
            S.Press("T381")
            S.Press("T40", 1)
            Assert.True(S.Until(Function() S.Text("D751") = "Waiting for acknowledgement"))
            ' The acknowledgement is sent as a D71 command like the others, and it completes the
            ' clearing.
            S.Command("Acknowledgement after FC-P-A command", "T701")
            Assert.True(S.Until(Function() S.Text("D751") = "Vacant"))
        End Using
    End Sub

    <Fact>
    Public Sub AnOutgoingWheelBeforeTMinFailsTheFcPA()
        Using S As New Sim()
            S.Connect()
            S.SetSlider("D231", 1)
            S.Command("FC-P-A", "T701")
            Assert.True(S.Until(Function() S.Text("D751") = "Waiting for sweeping train"))
            ' Here the wheel leaves right after entering, without the 50 steps of the previous
            ' test. The FC-P-A therefore fails with Outgoing Wheel before t_Min and the section
            ' goes back to Disturbed.
            S.Press("T371")
            S.Press("T381", 1)
            Assert.True(S.Until(Function() S.Lit("T831")))
            Assert.Equal("Outgoing Wheel before t_Min", S.Text("D831"))
            Assert.Equal("Disturbed", S.Text("D751"))
        End Using
    End Sub

    <Fact>
    Public Sub AVisualSweepingConfirmationWithoutFcPIsRejected()
        Using S As New Sim()
            S.Connect()
            S.SetSlider("D221", 1)
            ' T411 with FC-P permitted but no FC-P running is refused as a maintainer command,
            ' through T361 rather than T841.
            S.Press("T411", 1)
            Assert.True(S.Until(Function() S.Lit("T361")))
            Assert.Equal("Operational", S.Text("D361"))
        End Using
    End Sub

    <Fact>
    Public Sub CancellingAnFcPEndsIt()
        Using S As New Sim()
            S.Connect()
            S.SetSlider("D221", 1)
            ' T731 pressed with nothing in progress must be rejected through T841. The same press
            ' during the FC-P wait ends the FC-P through T821 with Process canceled.
            S.Press("T731", 1)
            Assert.True(S.Until(Function() S.Lit("T841")), "a cancel with nothing in progress is rejected")
            S.Command("FC-P", "T701")
            Assert.True(S.Until(Function() S.Text("D751") = "Waiting for sweeping train"))
            S.Press("T731", 1)
            Assert.True(S.Until(Function() S.Lit("T821")))
            Assert.Equal("Process canceled", S.Text("D821"))
        End Using
    End Sub

    ''' <summary>
    ''' Occupies the cleared section with one wheel and waits out the monitoring time (D29).
    ''' </summary>
    Private Shared Sub OccupyIn(S As Sim)
        ' A wheel only occupies a section that has been cleared, so Connect and ClearSection must
        ' run before the wheel-in. The 35 steps follow Occupied so that callers start their
        ' commands after that wait.
        S.Connect()
        S.ClearSection()
        S.Press("T371", 1)
        Assert.True(S.Until(Function() S.Text("D751") = "Occupied"))
        S.Steps(35)
    End Sub

    <Fact>
    Public Sub DrfcIsAcceptedForAnOccupiedSectionAndRejectedForAVacantOne()
        ' Two fresh Sims are used. On the vacant section the DRFC sent by T741 is rejected through
        ' T841.
        Using S As New Sim()
            S.Connect()
            S.ClearSection()
            S.SetSlider("D241", 1)
            S.Press("T741", 1)
            Assert.True(S.Until(Function() S.Lit("T841")))
            Assert.Equal("Operational", S.Text("D841"))
        End Using
        ' On the occupied section the same DRFC is accepted: it is recorded as coming from the EIL
        ' and lights D761.
        Using S As New Sim()
            OccupyIn(S)
            S.SetSlider("D241", 1)
            S.Press("T741", 1)
            Assert.True(S.Until(Function() S.Text("D801") = "Command from EIL"))
            Assert.True(S.Lit("D761"))
        End Using
    End Sub

    <Fact>
    Public Sub UpdatingTheFillingLevelReportsTheCount()
        Using S As New Sim()
            OccupyIn(S)
            ' D251 permits the update and T721 sends it. The filling level then reads 1 for the
            ' one wheel from OccupyIn, not the 65535 shown after connection.
            S.SetSlider("D251", 1)
            S.Press("T721", 1)
            Assert.True(S.Until(Function() S.Text("D771") = "1"))
        End Using
    End Sub

    <Fact>
    Public Sub TheMaintainerClearsTheSectionAndIsToldWhenRejected()
        Using S As New Sim()
            S.Connect()
            ' D211 permits the maintainer FC-U chosen in D35_Mode1. The first T351 clears the
            ' section, and the second, on the now vacant section, is rejected through T361.
            S.SetSlider("D211", 1)
            S.SetText("D35_Mode1", "FC-U")
            S.Press("T351", 1)
            Assert.True(S.Until(Function() S.Text("D751") = "Vacant"))
            Assert.Equal("Command from Maintainer", S.Text("D801"))
            S.Press("T351", 1)
            Assert.True(S.Until(Function() S.Lit("T361")))
            Assert.Equal("Operational", S.Text("D361"))
        End Using
    End Sub

    <Fact>
    Public Sub AnInternalFcUClearsTheSection()
        Using S As New Sim()
            OccupyIn(S)
            ' No permission slider is set before T331. After OccupyIn it clears the section, with
            ' Internal Trigger recorded as the source.
            S.Press("T331", 1)
            Assert.True(S.Until(Function() S.Text("D751") = "Vacant"))
            Assert.Equal("Internal Trigger", S.Text("D801"))
        End Using
    End Sub

    <Fact>
    Public Sub ACriticalFailureDisturbsTheSectionUntilItEnds()
        Using S As New Sim()
            S.Connect()
            S.ClearSection()
            ' Raising D32_AC1 disturbs the cleared section with a Technical failure. Lowering it
            ' brings D79 back to Operational and the trigger back to Initial Section State.
            S.SetSlider("D32_AC1", 1)
            Assert.True(S.Until(Function() S.Text("D751") = "Disturbed"))
            Assert.Equal("Technical", S.Text("D791"))
            Assert.Equal("Technical Failure", S.Text("D801"))
            S.SetSlider("D32_AC1", 0)
            Assert.True(S.Until(Function() S.Text("D791") = "Operational"))
            Assert.Equal("Initial Section State", S.Text("D801"))
        End Using
    End Sub

    <Fact>
    Public Sub TheTrackCircuitReportsItsOccupancy()
        Using S As New Sim()
            S.Connect()
            ' The track circuit outputs D67 and T66 follow D481. D32_TC1 then reports the track
            ' circuit as disturbed with a Technical reason in D69.
            S.SetSlider("D481", 1)
            Assert.True(S.Until(Function() S.Text("D671") = "TVPS is in state occupied" AndAlso S.Lit("T661")))
            S.SetSlider("D481", 0)
            Assert.True(S.Until(Function() S.Text("D671") = "TVPS is in state vacant"))
            S.SetSlider("D32_TC1", 1)
            Assert.True(S.Until(Function() S.Text("D671") = "TVPS is in state disturbed"))
            Assert.Equal("Technical", S.Text("D691"))
        End Using
    End Sub

    <Fact>
    Public Sub ATrainPassingTheTdpIsReportedForItsDelay()
        Using S As New Sim()
            S.Connect()
            ' T611 reports passed, without indicated direction. Until waits up to 60 steps for the
            ' report to return to not passed, and T621 then leads to disturbed within 45 steps.
            S.Press("T611", 1)
            Assert.True(S.Until(Function() S.Text("D641") = "passed" AndAlso S.Lit("T641")))
            Assert.Equal("without indicated direction", S.Text("D651"))
            Assert.True(S.Until(Function() S.Text("D641") = "not passed", 60))
            S.Press("T621", 1)
            Assert.True(S.Until(Function() S.Text("D641") = "disturbed", 45))
        End Using
    End Sub

End Class
