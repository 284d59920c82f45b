<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One test per job of the light-signal simulator, each through the real form and its SimMaster:
''' build the form, pass the start gate, pause, then step, press and read the controls on the form.
''' </summary>
Public Class JobsTests

    <Fact>
    Public Sub StartGateEnablesRunThenPauseEnablesStep()
        ' The callback runs after the start gate is passed and before the harness pauses. At that
        ' point Run and Pause are enabled but Step is not.
        Dim H As New LSHarness(Sub(S)
                                   Assert.True(S.Bar.OCRun.Enabled)
                                   Assert.True(S.Bar.OCPause.Enabled)
                                   Assert.False(S.Bar.OCStep.Enabled)
                               End Sub)
        ' After construction the harness has paused at the first step, which enables Step and
        ' leaves the clock at 0.000.
        Assert.True(H.Bar.OCStep.Enabled)
        Assert.Equal("0.000", H.Bar.OCTime.Text)
        ' Three steps move the clock from 0.000 to 0.300, so one step is 0.1 s of simulated time.
        H.Steps(3)
        Assert.Equal("0.300", H.Bar.OCTime.Text)
    End Sub

    <Fact>
    Public Sub PowerOnBootAndConnectEstablishesThePdi()
        Dim H As New LSHarness()
        ' Booting shows the national aspect. Initialising (T4) switches to the most restrictive
        ' aspect, with Night as the luminosity by default.
        H.Press("In_EST_T11")
        Assert.Equal("BOOTING", H.Text("Out_EST_D181"))
        Assert.Equal("National Aspect", H.Text("D9out_Set_Signal1"))
        H.Press("In_EST_T41")
        Assert.Equal("INITIALISING", H.Text("Out_EST_D181"))
        Assert.Equal("Most Restrict Aspect", H.Text("D9out_Set_Signal1"))
        Assert.Equal("Night", H.Text("D9out_Set_Luminosity1"))
        H.Press("In_SCI_T51")
        Assert.Equal("READY_FOR_PDI", H.Text("Out_SCI_D101"))
        ' The connect press gets 10 steps, against the 4 or 5 used by the one-sided events in the
        ' later tests.
        H.Press("T49in_Enable_Or_Connect_PDI_EfeS1", 10)
        Assert.Equal("OPERATIONAL", H.Text("Out_EST_D181"))
        Assert.Equal("ESTABLISHED", H.Text("Out_S_SCI_D501"))
        Assert.Equal("ESTABLISHED", H.Text("Out_SCI_D101"))
        Assert.Equal("No Error", H.Text("D60out_PDI_Impermissible_Reason1"))
        ' The initial status report reaches the interlocking side.
        Assert.Equal("Most Restrict Aspect", H.Text("Out_BL4_DT7_11"))
        Assert.Equal("Night", H.Text("Out_BL4_DT81"))
    End Sub

    <Fact>
    Public Sub CommandedSignalAspectIsIndicatedAndReported()
        Dim H As New LSHarness()
        H.Connect()
        ' The aspect is only chosen here. The T23 press sends it, and its 8 steps carry it to the
        ' indication and back in the status report.
        H.Choose("In_S_SCI_DT5_11", "Signal Aspect 2")
        H.Press("T23in_Signal_Aspect1", 8)
        Assert.Equal("Signal Aspect 2", H.Text("D9out_Set_Signal1"))
        Assert.Equal("Signal Aspect 2", H.Text("Out_BL4_DT7_11"))
    End Sub

    <Fact>
    Public Sub CommandedLuminosityIsSetAndReported()
        Dim H As New LSHarness()
        H.Connect()
        H.Choose("In_S_SCI_DT61", "Day")
        H.Press("T25in_Luminosity1", 8)
        Assert.Equal("Day", H.Text("D9out_Set_Luminosity1"))
        Assert.Equal("Day", H.Text("Out_BL4_DT81"))
    End Sub

    <Fact>
    Public Sub ConfigurationSetsStartLuminosityAndAllowsDarkAspect()
        ' The sliders are set in the callback, before pausing and connecting, so the configuration
        ' is in force from the start. The luminosity therefore starts at Day instead of the
        ' default Night.
        Dim H As New LSHarness(Sub(S)
                                   S.SetSlider("In_BL3_Config1", 1)
                                   S.SetSlider("In_BL1_D301", 1)
                               End Sub)
        H.Connect()
        Assert.Equal("Day", H.Text("D9out_Set_Luminosity1"))
        H.Choose("In_S_SCI_DT5_11", "Signal Aspect 1")
        ' With the configuration sliders on, setting DT5_2 together with Aspect 1 lights the
        ' Set_Intentionally lamp and its reported LED.
        H.SetSlider("In_S_SCI_DT5_21", 1)
        H.Press("T23in_Signal_Aspect1", 8)
        Assert.Equal("Signal Aspect 1", H.Text("D9out_Set_Signal1"))
        Assert.True(H.Lit("D9out_Set_Intentionally1"))
        Assert.True(H.Led("Out_BL4_DT7_21"))
    End Sub

    <Fact>
    Public Sub LampFaultsDowngradeTheAspect()
        Dim H As New LSHarness()
        H.Connect()
        H.Choose("In_S_SCI_DT5_11", "Signal Aspect 1")
        H.Press("T23in_Signal_Aspect1", 8)
        ' After three steps, each lamp fault lowers the shown aspect one level: D7 gives Aspect 2,
        ' D8 the most restrictive aspect, and D9 no aspect.
        H.SetSlider("In_BL2_D71", 1)
        H.Steps(3)
        Assert.Equal("Signal Aspect 2", H.Text("D9out_Set_Signal1"))
        H.SetSlider("In_BL2_D81", 1)
        H.Steps(3)
        Assert.Equal("Most Restrict Aspect", H.Text("D9out_Set_Signal1"))
        H.SetSlider("In_BL2_D91", 1)
        H.Steps(3)
        Assert.Equal("No Signal Aspect - lamp failure", H.Text("D9out_Set_Signal1"))
        ' The report to the interlocking side lags behind the indication, showing No Signal Aspect
        ' only three steps later.
        H.Steps(3)
        Assert.Equal("No Signal Aspect", H.Text("Out_BL4_DT7_11"))
    End Sub

    <Fact>
    Public Sub LuminosityFaultsLeaveLuminosityUndefinedAndTheSignalDark()
        Dim H As New LSHarness()
        H.Connect()
        ' With D6 alone the luminosity still reads Day. Adding D4 makes it Undefined, and an
        ' aspect commanded after that stays dark with the luminosity-failure text.
        H.SetSlider("In_BL3_D61", 1)
        H.Steps(3)
        Assert.Equal("Day", H.Text("D9out_Set_Luminosity1"))
        H.SetSlider("In_BL3_D41", 1)
        H.Steps(3)
        Assert.Equal("Undefined", H.Text("D9out_Set_Luminosity1"))
        H.Choose("In_S_SCI_DT5_11", "Signal Aspect 1")
        H.Press("T23in_Signal_Aspect1", 8)
        Assert.Equal("No Signal Aspect - luminosity failure", H.Text("D9out_Set_Signal1"))
        Assert.Equal("No Signal Aspect", H.Text("Out_BL4_DT7_11"))
    End Sub

    <Fact>
    Public Sub InterlockingTelegramErrorClosesThePdi()
        Dim H As New LSHarness()
        H.Connect()
        ' Five steps let both status boxes settle, one at IMPERMISSIBLE and the other at
        ' READY_FOR_PDI.
        H.Press("In_S_SCI_T221", 5)
        Assert.Equal("IMPERMISSIBLE", H.Text("Out_S_SCI_D501"))
        Assert.Equal("READY_FOR_PDI", H.Text("Out_SCI_D101"))
        Assert.Equal("EIL Content Telegram Error", H.Text("D60out_PDI_Impermissible_Reason1"))
    End Sub

    <Fact>
    Public Sub EfeSTelegramErrorClosesThePdi()
        Dim H As New LSHarness()
        H.Connect()
        ' The EfeS-side error ends in the same pair of states, so only the reason text tells the
        ' two errors apart.
        H.Press("In_SCI_T214", 5)
        Assert.Equal("READY_FOR_PDI", H.Text("Out_SCI_D101"))
        Assert.Equal("IMPERMISSIBLE", H.Text("Out_S_SCI_D501"))
        Assert.Equal("EfeS Formal Telegram Error", H.Text("D60out_PDI_Impermissible_Reason1"))
    End Sub

    <Fact>
    Public Sub ScpTerminationDropsBothSidesToNoScp()
        Dim H As New LSHarness()
        H.Connect()
        ' Ending the SCP drops both sides to their no-SCP states and lights the T6 lamp.
        H.Press("In_EST_T101")
        Assert.Equal("REQUESTED_NO_SCP", H.Text("Out_S_SCI_D501"))
        Assert.Equal("READY_FOR_PDI_NO_SCP", H.Text("Out_SCI_D101"))
        Assert.True(H.Lit("Out_S_SCI_T61"))
    End Sub

    <Fact>
    Public Sub MaintenanceSuspendsThePdi()
        Dim H As New LSHarness()
        H.Connect()
        ' Maintenance suspends both sides and moves the init substate to waiting for the
        ' maintenance timeout.
        H.Press("T44in_Initiate_Maintenance1", 5)
        Assert.Equal("SUSPENDED", H.Text("Out_S_SCI_D501"))
        Assert.Equal("SUSPENDED", H.Text("Out_SCI_D101"))
        Assert.Equal("WAITING_FOR_NO_MAINTENANCE_TIMEOUT", H.Text("D52out_EST_EfeS_init_SubState1"))
    End Sub

    <Fact>
    Public Sub MdmDataUpdateAndRebootComeFromTheSmiButtons()
        ' The MDM slider is set in the callback, before boot, so initialising stops at
        ' WAITING_FOR_DATA_UPDATE.
        Dim H As New LSHarness(Sub(S) S.SetSlider("In_EST_D201", 1))
        H.Press("In_EST_T11")
        H.Press("In_EST_T41")
        Assert.Equal("WAITING_FOR_DATA_UPDATE", H.Text("D52out_EST_EfeS_init_SubState1"))
        ' SMI T7 completes the data update, and SMI T9 then reboots the EfeS back to BOOTING.
        H.Press("In_SMI_T71", 4)
        Assert.Equal("WAITING_FOR_PDI_OR_MAINTENANCE", H.Text("D52out_EST_EfeS_init_SubState1"))
        H.Press("In_SMI_T91", 4)
        Assert.Equal("BOOTING", H.Text("Out_EST_D181"))
    End Sub

    <Fact>
    Public Sub UnequalPdiVersionsAskForTheOtherVersion()
        ' The version box is set before the start. After four steps of connecting, Out_SCI_D101
        ' reads VERSION_UNEQUAL. One more step pulses T46 and moves Out_S_SCI_D501 to
        ' OTHER_VERSION_REQUIRED.
        Dim H As New LSHarness(Sub(S) S.Ctl("In_S_SCI_D31").Text = "2")
        H.Press("In_EST_T11")
        H.Press("In_EST_T41")
        H.Press("In_SCI_T51")
        H.Press("T49in_Enable_Or_Connect_PDI_EfeS1", 4)
        Assert.Equal("VERSION_UNEQUAL", H.Text("Out_SCI_D101"))
        H.Steps(1)
        Assert.True(H.Lit("T46out_Con_Other_PDI_Version_Request1"))
        Assert.Equal("OTHER_VERSION_REQUIRED", H.Text("Out_S_SCI_D501"))
        Assert.Equal("PDI Other Version Required", H.Text("D60out_PDI_Impermissible_Reason1"))
    End Sub

    <Fact>
    Public Sub DisconnectClosesNormallyAndReconnects()
        Dim H As New LSHarness()
        H.Connect()
        H.Press("T48in_Disable_Or_Disconnect_PDI_EfeS1", 5)
        Assert.Equal("DISCONNECTED", H.Text("Out_S_SCI_D501"))
        Assert.Equal("PDI Normal Close", H.Text("D60out_PDI_Impermissible_Reason1"))
        ' After a normal close, the same T49 press with 10 steps establishes the PDI again.
        H.Press("T49in_Enable_Or_Connect_PDI_EfeS1", 10)
        Assert.Equal("ESTABLISHED", H.Text("Out_S_SCI_D501"))
    End Sub

    <Fact>
    Public Sub ResetOfSevereErrorReopensThePdi()
        Dim H As New LSHarness()
        H.Connect()
        H.Press("In_S_SCI_T201", 5)
        Assert.Equal("EIL Protocol Error", H.Text("D60out_PDI_Impermissible_Reason1"))
        ' The reset is given the same 10 steps as a connect, ending in ESTABLISHED and
        ' OPERATIONAL.
        H.Press("T45in_Reset_Severe_Error1", 10)
        Assert.Equal("ESTABLISHED", H.Text("Out_S_SCI_D501"))
        Assert.Equal("OPERATIONAL", H.Text("Out_EST_D181"))
    End Sub

    <Fact>
    Public Sub PowerOffShowsTheNationalAspect()
        Dim H As New LSHarness()
        H.Connect()
        ' Power off brings back the national aspect and leaves Out_SCI_D101 at SUSPENDED.
        H.Press("In_EST_T21", 4)
        Assert.Equal("NO_OPERATING_VOLTAGE", H.Text("Out_EST_D181"))
        Assert.Equal("National Aspect", H.Text("D9out_Set_Signal1"))
        Assert.Equal("SUSPENDED", H.Text("Out_SCI_D101"))
    End Sub

    <Fact>
    Public Sub SilNotFulfilledEntersFallbackMode()
        Dim H As New LSHarness()
        H.Connect()
        H.Press("In_BL3_T51", 4)
        Assert.Equal("FALLBACK_MODE", H.Text("Out_EST_D181"))
        Assert.Equal("National Aspect", H.Text("D9out_Set_Signal1"))
    End Sub
End Class
