''' <summary>
''' Checks the output and input channels of the IO simulator through its shown form. Each test
''' builds its own SimDriver, usually establishes the PDI with Establish, sets a command or
''' configuration in a box or slider, presses the command button and reads the channel outputs after
''' a counted number of steps. SetText and SetSlider take no steps themselves (Settle is 0), so a
''' value set there is first read on the steps of the next Press or Steps call.
''' </summary>
Public Class ChannelTests

    <Fact>
    Public Sub CommandSwitchesChannelsAfterTheirDelays()
        Using S As New SimDriver()
            S.Establish()
            S.SetText("In_BL1_DT300_11", "Switched_On")
            S.SetText("In_BL1_DT300_21", "Switched_On")
            ' Ten steps are not enough for the channel to switch; the output changes only during
            ' the 15 steps after that, so between 11 and 25 steps after the press.
            S.Press("In_BL1_T3001", 10)
            Assert.Equal("Switched_Off", S.Text("Out_BL5_D11"))
            S.Steps(15)
            Assert.Equal("Switched_On", S.Text("Out_BL5_D11"))
            ' Out_BL5_D21 stays Not_Configured even though In_BL1_DT300_21 commanded Switched_On.
            Assert.Equal("Not_Configured", S.Text("Out_BL5_D21"))
            Assert.Equal("Switched_On", S.Text("Out_BL6_D11"))
            Assert.Equal("Switched_Off", S.Text("Out_BL6_D21"))
        End Using
    End Sub

    <Fact>
    Public Sub CommandIsNotSentBeforeEstablished()
        Using S As New SimDriver()
            S.StartPaused()
            S.Steps(2)
            ' Only the power and boot buttons are pressed, never ScI_T5X1 and S_SCI_T49_New1, so
            ' the PDI is not established and even 30 steps after the command the output stays off.
            S.Press("EsT_T1X1")
            S.Press("EsT_T4X1")
            S.SetText("In_BL1_DT300_11", "Switched_On")
            S.Press("In_BL1_T3001", 30)
            Assert.Equal("Switched_Off", S.Text("Out_BL5_D11"))
        End Using
    End Sub

    <Fact>
    Public Sub FlashingNeedsConFlashing()
        Using S As New SimDriver()
            S.Establish()
            S.SetText("In_BL1_DT300_11", "Flashing")
            S.Press("In_BL1_T3001", 30)
            ' Without the In_BL1_D24_1 slider set, a Flashing command leaves the output off.
            Assert.Equal("Switched_Off", S.Text("Out_BL5_D11"))
            S.SetSlider("In_BL1_D24_1", 1)
            S.Press("In_BL1_T3001")
            Assert.Equal("Switched_On", S.Text("Out_BL5_D11"))
            ' Counts single steps until the flashing output goes off again; the 40-step bound
            ' keeps the loop finite, and the assert after it fails if the output never left
            ' Switched_On.
            Dim Steps = 0
            Do While S.Text("Out_BL5_D11") = "Switched_On" AndAlso Steps < 40
                S.Steps(1)
                Steps += 1
            Loop
            Assert.Equal("Switched_Off", S.Text("Out_BL5_D11"))
        End Using
    End Sub

    <Fact>
    Public Sub ChannelNActivationDelayOffIsConfigured()
        Using S As New SimDriver()
            ' Set before Establish, so the value is in place from the first step of the run.
            S.SetText("In_BL6_D63", "300")
            S.Establish()
            S.SetText("In_BL1_DT300_21", "Switched_On")
            S.Press("In_BL1_T3001", 25)
            Assert.Equal("Switched_On", S.Text("Out_BL6_D11"))
            S.SetText("In_BL1_DT300_21", "Switched_Off")
            ' With this setting, switching on is checked after 25 steps, but switching off already
            ' shows after 10.
            S.Press("In_BL1_T3001", 10)
            Assert.Equal("Switched_Off", S.Text("Out_BL6_D11"))
        End Using
    End Sub

    <Fact>
    Public Sub MonitoredDisturbanceIsReportedAndSwitchesTheChannelOff()
        Using S As New SimDriver()
            S.Establish()
            S.SetText("In_BL1_DT300_11", "Switched_On")
            S.Press("In_BL1_T3001", 25)
            ' With only In_BL5__D111 set, the channel reports Not_Physically_Disturbed; setting
            ' In_BL5_D31 as well reports a disturbance and switches the output off.
            S.SetSlider("In_BL5__D111", 1)
            S.Steps(5)
            Assert.Equal("Not_Physically_Disturbed", S.Text("S_IO_DT2_11"))
            S.SetSlider("In_BL5_D31", 1)
            S.Steps(5)
            Assert.Equal("Physically_Disturbed", S.Text("S_IO_DT2_11"))
            Assert.Equal("Switched_Off", S.Text("Out_BL5_D11"))
        End Using
    End Sub

    <Fact>
    Public Sub InputChannelStateIsReportedOnlyWhenEstablished()
        ' Two separate drivers. The first never connects and still reports Unknown after 25 steps;
        ' the second gets a fresh form.
        Using S As New SimDriver()
            S.StartPaused()
            S.Steps(25)
            Assert.Equal("Unknown", S.Text("S_IO_DT1_11"))
        End Using
        Using S As New SimDriver()
            S.Establish()
            Assert.Equal("Switched_On", S.Text("S_IO_DT1_11"))
            S.SetText("Out_BL7_D12", "OFF")
            ' The change of Out_BL7_D12 shows after more than 10 steps but within 30.
            S.Steps(10)
            Assert.Equal("Switched_On", S.Text("S_IO_DT1_11"))
            S.Steps(20)
            Assert.Equal("Switched_Off", S.Text("S_IO_DT1_11"))
        End Using
    End Sub

    ''' <summary>
    ''' Each pulse of a step on T30 sends one output command: one press one, two pulses two (counted
    ''' where Block12 receives them).
    ''' </summary>
    <Fact>
    Public Sub EachCommandPulseSendsOneCommand()
        Using S As New SimDriver()
            S.Establish()
            S.SetText("In_BL1_DT300_11", "Switched_On")
            ' Received counts only the messages of the last step, so the step count after the
            ' press decides which step is inspected. One press gives 1; PulseTwice forces two
            ' pulses into the button's port in one step and gives 2.
            S.Press("In_BL1_T3001", 2)
            Assert.Equal(1, S.Received("SubS_IO_SR.Block12", "p10in", "Cd_Set_Output_Channels"))
            S.PulseTwice("In_BL1_T3001", 2)
            Assert.Equal(2, S.Received("SubS_IO_SR.Block12", "p10in", "Cd_Set_Output_Channels"))
        End Using
    End Sub

End Class
