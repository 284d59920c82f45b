''' <summary>
''' Moving the point and what it reports back, through the point command and point machine tab
''' pages: command (Block7_1) to point receiver (Block_8), point controller (Block2), the four point
''' machine controllers, the observers (Block_3, Block_4, Block_5, Block_Timer) and the report
''' (Block_6_1) back to the interlocking (Block7_2).
''' </summary>
Public Class PointJobTests

    ''' <summary>
    ''' These are the outputs for the reported position and the ability to move. Machines lists the
    ''' four machine names that the helpers put between In_Bl3_d10_ and a trailing 1.
    ''' </summary>
    Private Const Position = "Out_Bl7_d321", Ability = "Out_Bl7_d331"
    Private Shared ReadOnly Machines As String() = {"PM1", "PM1n", "PM2", "PM2n"}

    ''' <summary>
    ''' Chooses the side in In_Bl7_d301 and sends it with In_Bl7_t301, with the default steps for
    ''' the command to reach the machines.
    ''' </summary>
    Private Shared Sub Command(S As Sim, Side As String)
        S.Choose("In_Bl7_d301", Side)
        S.Press("In_Bl7_t301")
    End Sub

    ''' <summary>
    ''' Sets the position input of every machine in Machines to the same side; for example, M = PM1n
    ''' gives In_Bl3_d10_PM1n1.
    ''' </summary>
    Private Shared Sub ReachAll(S As Sim, Side As String)
        For Each M In Machines
            S.Choose("In_Bl3_d10_" & M & "1", Side)
        Next
    End Sub

    <Fact>
    Public Sub MoveRightDrivesEveryActiveMachineAndReportsTheEndPosition()
        Using S As New Sim()
            S.Connect()
            Command(S, "RIGHT")
            ' The machine outputs are numbered 1 to 4, so after RIGHT every d221 output must be
            ' lit and every d211 output dark.
            For I As Integer = 1 To 4
                Assert.True(S.Lit("Out_Bl2_" & I & "_d221"), "PM " & I & " not moving right")
                Assert.False(S.Lit("Out_Bl2_" & I & "_d211"))
            Next
            Assert.False(S.Lit("Stop_PM11"))
            ' Three of the four machines report RIGHT. Machine 1 stops while machine 4 keeps
            ' driving, and the position is reported only once PM2n arrives too.
            S.Choose("In_Bl3_d10_PM11", "RIGHT")
            S.Choose("In_Bl3_d10_PM1n1", "RIGHT")
            S.Choose("In_Bl3_d10_PM21", "RIGHT")
            Assert.False(S.Lit("Out_Bl2_1_d221"))
            Assert.True(S.Lit("Stop_PM11"))
            Assert.True(S.Lit("Out_Bl2_4_d221"))
            S.Choose("In_Bl3_d10_PM2n1", "RIGHT")
            Assert.Equal("RIGHT", S.Text(Position))
            Assert.False(S.Lit("Out_Bl2_4_d221"))
            ' The point already stands there: nothing moves. Once it has left, the same command drives it.
            Command(S, "RIGHT")
            Assert.False(S.Lit("Out_Bl2_1_d221"))
            S.Choose("In_Bl3_d10_PM11", "NO_END_POSITION")
            Command(S, "RIGHT")
            Assert.True(S.Lit("Out_Bl2_1_d221"))
        End Using
    End Sub

    <Fact>
    Public Sub MoveLeftAfterRightTurnsTheMachinesRound()
        Using S As New Sim()
            S.Connect()
            Command(S, "RIGHT")
            ' PM1 is first taken out of its end position so that LEFT has something to move.
            ' Machine 1 must switch from d221 to d211.
            S.Choose("In_Bl3_d10_PM11", "NO_END_POSITION")
            Command(S, "LEFT")
            Assert.True(S.Lit("Out_Bl2_1_d211"))
            Assert.False(S.Lit("Out_Bl2_1_d221"))
        End Using
    End Sub

    <Fact>
    Public Sub InactiveMachineIsNeitherDrivenNorAwaited()
        Using S As New Sim()
            ' With PM2n_Active1 at 0 before Connect, machine 4 gets no drive and three RIGHT
            ' reports give RIGHT. With PM2n active, the same three reports give DEGRADED_RIGHT in
            ' the test below.
            S.SetSlider("PM2n_Active1", 0)
            S.Connect()
            Command(S, "RIGHT")
            Assert.False(S.Lit("Out_Bl2_4_d221"))
            For Each M In {"PM1", "PM1n", "PM2"}
                S.Choose("In_Bl3_d10_" & M & "1", "RIGHT")
            Next
            Assert.Equal("RIGHT", S.Text(Position))
        End Using
    End Sub

    <Fact>
    Public Sub CommonDriveKeepsAMachineDrivenInItsEndPosition()
        Using S As New Sim()
            ' With Con_Individual_Drive1 at 1, machine 1 keeps driving after it reports RIGHT and
            ' Stop_PM11 stays dark. In the first test, the default setting stops it.
            S.SetSlider("Con_Individual_Drive1", 1)
            S.Connect()
            Command(S, "RIGHT")
            S.Choose("In_Bl3_d10_PM11", "RIGHT")
            Assert.True(S.Lit("Out_Bl2_1_d221"))
            Assert.False(S.Lit("Stop_PM11"))
        End Using
    End Sub

    <Fact>
    Public Sub MissingNonCrucialMachineShowsADegradedPosition()
        Using S As New Sim()
            S.Connect()
            Command(S, "RIGHT")
            For Each M In {"PM1", "PM1n", "PM2"}
                S.Choose("In_Bl3_d10_" & M & "1", "RIGHT")
            Next
            Assert.Equal("DEGRADED_RIGHT", S.Text(Position))
        End Using
    End Sub

    <Fact>
    Public Sub UnintendedPositionIsShownOnlyWhenConfigured()
        Using S As New Sim()
            S.Connect()
            ' UNINTENDED_POSITION on PM1n shows only as NO_END_POSITION until In_Bl3_d141 is set
            ' to 1.
            S.Choose("In_Bl3_d10_PM1n1", "UNINTENDED_POSITION")
            Assert.Equal("NO_END_POSITION", S.Text(Position))
            S.SetSlider("In_Bl3_d141", 1)
            Assert.Equal("UNINTENDED_POSITION", S.Text(Position))
        End Using
    End Sub

    <Fact>
    Public Sub MovementFailedIsReportedAndStopsTheMachines()
        Using S As New Sim()
            S.Connect()
            Command(S, "RIGHT")
            ' The movement-failed press must return Out_Bl7_d311 among its names, switch off the
            ' drive of machine 1 and light its stop.
            Dim Lit = S.Press("T30in_Movement_Failed1")
            Assert.Contains("Out_Bl7_d311", Lit)
            Assert.False(S.Lit("Out_Bl2_1_d221"))
            Assert.True(S.Lit("Stop_PM11"))
        End Using
    End Sub

    <Fact>
    Public Sub MovementTimesOutAfterTmaxPmOperation()
        Using S As New Sim()
            ' In_Bl2_d281 is set to 1000 before Connect. The command press gets 25 steps, 2.5 s of
            ' simulated time at the Sim's 0.1 s per step, and no machine reports, so Out_Bl7_d311
            ' must appear.
            S.SetText("In_Bl2_d281", "1000")
            S.Connect()
            S.Choose("In_Bl7_d301", "RIGHT")
            Assert.Contains("Out_Bl7_d311", S.Press("In_Bl7_t301", 25))
        End Using
    End Sub

    <Fact>
    Public Sub RedriveTakesThePointBackToItsLastEndPosition()
        Using S As New Sim()
            ' With In_Bl2_d291 at 1, a failed move with PM1 out of its end position drives machine
            ' 1 back toward LEFT, the side the point reports after Connect.
            S.SetSlider("In_Bl2_d291", 1)
            S.Connect()
            Command(S, "RIGHT")
            S.Choose("In_Bl3_d10_PM11", "NO_END_POSITION")
            S.Press("T30in_Movement_Failed1")
            Assert.True(S.Lit("Out_Bl2_1_d211"))
            Assert.False(S.Lit("Out_Bl2_1_d221"))
        End Using
    End Sub

    <Fact>
    Public Sub UnableToMoveIsReportedAndCommandsAreRefused()
        Using S As New Sim()
            S.Connect()
            ' One machine that is unable to move makes the whole point report UNABLE_TO_MOVE and
            ' refuse RIGHT. Choosing ABLE_TO_MOVE again restores the report.
            S.Choose("In_Bl5_d19_PM1n1", "UNABLE_TO_MOVE")
            Assert.Equal("UNABLE_TO_MOVE", S.Text(Ability))
            Command(S, "RIGHT")
            Assert.False(S.Lit("Out_Bl2_1_d221"))
            S.Choose("In_Bl5_d19_PM1n1", "ABLE_TO_MOVE")
            Assert.Equal("ABLE_TO_MOVE", S.Text(Ability))
        End Using
    End Sub

    <Fact>
    Public Sub UnableMachineThatIsNotActiveDoesNotCount()
        Using S As New Sim()
            ' With PM2 inactive before Connect, its UNABLE_TO_MOVE is ignored and the point stays
            ' ABLE_TO_MOVE.
            S.SetSlider("PM2_Active1", 0)
            S.Connect()
            S.Choose("In_Bl5_d19_PM21", "UNABLE_TO_MOVE")
            Assert.Equal("ABLE_TO_MOVE", S.Text(Ability))
        End Using
    End Sub

    <Fact>
    Public Sub CommandWithoutConnectionIsDropped()
        Using S As New Sim()
            ' Only Boot is done, with no PDI, so the command never reaches machine 1.
            S.Boot()
            Command(S, "RIGHT")
            Assert.False(S.Lit("Out_Bl2_1_d221"))
        End Using
    End Sub

    <Fact>
    Public Sub ResetOfTheEfeSStopsAMovingPoint()
        Using S As New Sim()
            S.Connect()
            Command(S, "RIGHT")
            ' In_EST_T31 pressed during the move switches off the drive of machine 1 and lights
            ' Stop_PM11.
            S.Press("In_EST_T31")
            Assert.False(S.Lit("Out_Bl2_1_d221"))
            Assert.True(S.Lit("Stop_PM11"))
        End Using
    End Sub
End Class
