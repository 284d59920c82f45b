''' <summary>
''' The checks the jobs rest on: commands are refused without an established PDI, a dark request
''' needs the configuration, a locked luminosity ignores commands, a luminosity fault before the
''' EfeS is operational reports SIL not fulfilled, and the downgrade setting picks the most
''' restrictive aspect.
''' </summary>
Public Class RejectionTests

    <Fact>
    Public Sub AspectCommandWithoutEstablishedPdiIsNotSent()
        Dim H As New LSHarness()
        H.Press("In_EST_T11")
        H.Press("In_EST_T41")
        H.Choose("In_S_SCI_DT5_11", "Signal Aspect 1")
        H.Press("T23in_Signal_Aspect1", 8)
        Assert.Equal("Most Restrict Aspect", H.Text("D9out_Set_Signal1"))
        Assert.Equal("", H.Text("Out_BL4_DT7_11"))
    End Sub

    <Fact>
    Public Sub DarkRequestIsIgnoredWhenNotConfigured()
        Dim H As New LSHarness()
        H.Connect()
        H.Choose("In_S_SCI_DT5_11", "Signal Aspect 1")
        H.SetSlider("In_S_SCI_DT5_21", 1)
        H.Press("T23in_Signal_Aspect1", 8)
        Assert.Equal("Signal Aspect 1", H.Text("D9out_Set_Signal1"))
        Assert.False(H.Lit("D9out_Set_Intentionally1"))
        Assert.False(H.Led("Out_BL4_DT7_21"))
    End Sub

    <Fact>
    Public Sub LockedLuminosityIgnoresCommands()
        Dim H As New LSHarness(Sub(S)
                                   S.SetSlider("In_BL3_Config1", 1)
                                   S.SetSlider("In_BL3_D71", 1)
                               End Sub)
        H.Connect()
        H.Choose("In_S_SCI_DT61", "Night")
        H.Press("T25in_Luminosity1", 8)
        Assert.Equal("Day", H.Text("D9out_Set_Luminosity1"))
    End Sub

    <Fact>
    Public Sub LuminosityFaultBeforeOperationalPulsesSilNotFulfilled()
        Dim H As New LSHarness()
        H.Press("In_EST_T11")
        H.Press("In_EST_T41")
        H.SetSlider("In_BL3_D41", 1)
        H.Steps(3)
        Assert.Equal("Night", H.Text("D9out_Set_Luminosity1"))
        H.SetSlider("In_BL3_D61", 1)
        H.Steps(3)
        Assert.Equal("Undefined", H.Text("D9out_Set_Luminosity1"))
        Assert.True(H.Lit("Out_BL3_T81"))
    End Sub

    <Fact>
    Public Sub DowngradeSettingSkipsTheSecondAspect()
        Dim H As New LSHarness(Sub(S) S.SetSlider("In_BL7_D211", 1))
        H.Connect()
        H.Choose("In_S_SCI_DT5_11", "Signal Aspect 1")
        H.Press("T23in_Signal_Aspect1", 8)
        Assert.Equal("Signal Aspect 1", H.Text("D9out_Set_Signal1"))
        H.SetSlider("In_BL2_D71", 1)
        H.Steps(3)
        Assert.Equal("Most Restrict Aspect", H.Text("D9out_Set_Signal1"))
    End Sub
End Class
