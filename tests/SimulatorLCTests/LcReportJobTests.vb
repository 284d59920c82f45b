''' <summary>
''' Field states of the level crossing (LCPF, local operator, detection element, failures) reported
''' by the EfeS (F_SCI_LC_Report) and shown by the interlocking side (S_SCI_LC_Receive).
''' </summary>
Public Class LcReportJobTests

    <Fact>
    Public Sub LocalOperationHandoverIsCommandedAndReported()
        Using S As New Sim()
            S.Connect()
            ' The handover command is sent twice. The first press, before In_F_LC_D831 is set to
            ' 1, must leave Out_D801 empty, so that slider is what lets the same command through.
            S.Choose("In_S_SCI_LC_DT31", "Handover to local operator initiated")
            S.Press("In_S_SCI_LC_T32")
            Assert.Equal("", S.Text("Out_D801"))
            S.SetSlider("In_F_LC_D831", 1)
            S.Press("In_S_SCI_LC_T32")
            Assert.Equal("Handover to local operator initiated", S.Text("Out_D801"))
            ' The local operator's answers chosen in D811 and D821 show on the interlocking side.
            ' The text chosen in D821 is worded differently from the text shown, so both strings
            ' must match the form exactly.
            S.Choose("In_D811", "Allow handover to local operator")
            Assert.Equal("Allow handover to local operator", S.Text("Out_S_SCI_LC_DT101"))
            S.Choose("In_D821", "Request to activate the level Crossing")
            Assert.Equal("Local request to activate the level crossing", S.Text("Out_S_SCI_LC_DT111"))
        End Using
    End Sub

    <Fact>
    Public Sub ChangesWhileDisconnectedComeWithTheNextStatusReport()
        Using S As New Sim()
            S.Connect()
            S.Choose("In_S_SCI_LC_DT11", "Activation")
            S.Press("In_S_SCI_LC_T11")
            ' With the PDI down, the change to Protected must not reach the interlocking. It
            ' arrives only with the report that follows when T49 reconnects over 20 steps.
            S.Press("T48in_Disable_Or_Disconnect_PDI_EfeS1")
            S.Choose("In_F_LC_DT301", "Protected")
            Assert.Equal("Activated and unprotected", S.Text("Out_S_SCI_LC_DT51"))
            S.Press("T49in_Enable_Or_Connect_PDI_EfeS1", 20)
            Assert.Equal("ESTABLISHED", S.Text("Out_S_SCI_LC_DT1042"))
            Assert.Equal("Activated and protected", S.Text("Out_S_SCI_LC_DT51"))
        End Using
    End Sub

    <Fact>
    Public Sub ObstacleIsReportedOnlyWhenDetectionIsUsed()
        Using S As New Sim()
            S.Connect()
            ' Raising D311 before D661 is set gives no report. After D661 is set, D311 is dropped
            ' and raised again so that a new change happens while detection is used.
            S.SetSlider("In_F_LC_D311", 1)
            Assert.Equal("", S.Text("Out_d911"))
            S.SetSlider("In_F_LC_D661", 1)
            S.SetSlider("In_F_LC_D311", 0)
            S.SetSlider("In_F_LC_D311", 1)
            Assert.Equal("Obstacle detected in the conflict area", S.Text("Out_d911"))
        End Using
    End Sub

    <Fact>
    Public Sub MonitoringParameterSetIsReported()
        Using S As New Sim()
            S.Connect()
            S.Choose("In_F_LC_D331", "Monitoring Parameter Set 2")
            Assert.Equal("Monitoring Parameter Set 2", S.Text("Out_S_SCI_LC_DT621"))
        End Using
    End Sub

    <Fact>
    Public Sub DetectionElementIsReportedOnlyWhenUsed()
        Using S As New Sim()
            S.Connect()
            ' The first choice, made while DT1181 is 0, shows nothing. A new choice made after
            ' DT1181 is set to 1 is shown.
            S.Choose("In_F_SCI_LC_DT1081", "Detection element occupied")
            Assert.Equal("", S.Text("Out_S_SCI_LC_DT81"))
            S.SetSlider("In_F_SCI_LC_DT1181", 1)
            S.Choose("In_F_SCI_LC_DT1081", "Detection element failed")
            Assert.Equal("Failed", S.Text("Out_S_SCI_LC_DT81"))
        End Using
    End Sub

    <Fact>
    Public Sub LcFailureIsReportedAsConfigured()
        Using S As New Sim()
            S.Connect()
            ' The failure report type is chosen before T60in1 is raised, and that type decides the
            ' text in DT721.
            S.Choose("In_F_LC_D1991", "critical failure report")
            S.SetSlider("T60in1", 1)
            Assert.Equal("A critical failure is present", S.Text("Out_S_SCI_LC_DT721"))
        End Using
    End Sub

End Class
