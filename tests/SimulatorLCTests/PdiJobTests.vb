''' <summary>
''' Bringing up the EfeS and the PDI between interlocking (S_SCI) and EfeS (F_SCI).
''' </summary>
Public Class PdiJobTests

    ''' <summary>
    ''' These are the form controls read with Text: the EfeS state and substate, the two PDI states
    ''' and the close reason.
    ''' </summary>
    Private Const EstState = "Out_F_EST_D511", EstSubState = "Out_F_EST_d521"
    Private Const PrimState = "Out_S_SCI_LC_DT1042", SecState = "Out_S_SCI_d501", CloseReason = "Out_S_SCI_DD601"

    <Fact>
    Public Sub BootAndConnectReachEstablished()
        Using S As New Sim()
            Assert.Equal("NO_OPERATING_VOLTAGE", S.Text(EstState))
            Assert.Equal("DISCONNECTED_NO_SCP", S.Text(PrimState))
            ' Each press is checked before the next. Power-on gives BOOTING, T4 gives
            ' INITIALISING, and only then is the PDI enabled.
            S.Press("In_F_EST_T11")
            Assert.Equal("BOOTING", S.Text(EstState))
            S.Press("In_F_EST_T41")
            Assert.Equal("INITIALISING", S.Text(EstState))
            Assert.Equal("WAITING_FOR_PDI_OR_MAINTENANCE", S.Text(EstSubState))
            ' Enabling the PDI must return Out_S_SCI_T61 among the names from the press. T5 then
            ' gets 20 steps so that both PDI states reach ESTABLISHED and the EfeS turns
            ' OPERATIONAL.
            Assert.Contains("Out_S_SCI_T61", S.Press("T49in_Enable_Or_Connect_PDI_EfeS1"))
            S.Press("In_S_SCI_T51", 20)
            Assert.Equal("ESTABLISHED", S.Text(PrimState))
            Assert.Equal("ESTABLISHED", S.Text(SecState))
            Assert.Equal("OPERATIONAL", S.Text(EstState))
        End Using
    End Sub

End Class

''' <summary>
''' Each test builds its own Sim, so no fault case carries form state into another.
''' </summary>
Public Class PdiRejectionTests

    Private Const PrimState = "Out_S_SCI_LC_DT1042", SecState = "Out_S_SCI_d501", CloseReason = "Out_S_SCI_DD601"
    Private Const EstState = "Out_F_EST_D511", EstSubState = "Out_F_EST_d521"

    <Fact>
    Public Sub OtherPdiVersionIsRefused()
        Using S As New Sim()
            ' The PDI version is set to 2 before boot, so the exchange after T5 ends in
            ' OTHER_VERSION_REQUIRED. Only after In_S_SCI_D31 is also set to 2 and T47 is pressed
            ' for 20 steps does the PDI reach ESTABLISHED.
            S.SetText("D3in_Con_PDI_Version1", "2")
            S.Boot()
            S.Press("T49in_Enable_Or_Connect_PDI_EfeS1")
            Dim Lit = S.Press("In_S_SCI_T51", 20)
            Assert.Contains("T46out_Con_Other_PDI_Version_Request1", Lit)
            Assert.Equal("OTHER_VERSION_REQUIRED", S.Text(PrimState))
            Assert.Equal("PDI Other Version Required", S.Text(CloseReason))
            S.SetText("In_S_SCI_D31", "2")
            S.Press("T47in_Con_Other_PDI_Version_Available1", 20)
            Assert.Equal("ESTABLISHED", S.Text(PrimState))
        End Using
    End Sub

    <Fact>
    Public Sub SlowConnectionTimesOut()
        Using S As New Sim()
            ' A connection limit of 100 is set before Connect, so the 20 steps given to T5 end
            ' with the close reason PDI Timeout.
            S.SetText("D2in_Con_tmax_PDI_Connection1", "100")
            S.Connect()
            Assert.Equal("PDI Timeout", S.Text(CloseReason))
        End Using
    End Sub

    <Fact>
    Public Sub ChecksumMismatchSuspendsThePdi()
        Using S As New Sim()
            ' A checksum value of 124 set before Connect leaves both PDI states at SUSPENDED
            ' instead of ESTABLISHED.
            S.SetText("D4in_Con_Checksum_Data1", "124")
            S.Connect()
            Assert.Equal("SUSPENDED", S.Text(PrimState))
            Assert.Equal("SUSPENDED", S.Text(SecState))
        End Using
    End Sub

    <Fact>
    Public Sub ProtocolErrorClosesThePdi()
        Using S As New Sim()
            S.Connect()
            S.Press("In_S_SCI_T201")
            Assert.Equal("EIL Protocol Error", S.Text(CloseReason))
            Assert.Equal("IMPERMISSIBLE", S.Text(PrimState))
            ' Enabling the PDI again after the protocol error leaves it IMPERMISSIBLE. The EfeS
            ' telegram error below is different: it recovers through T45.
            S.Press("T49in_Enable_Or_Connect_PDI_EfeS1")
            Assert.Equal("IMPERMISSIBLE", S.Text(PrimState))
        End Using
    End Sub

    <Fact>
    Public Sub EilFormalTelegramErrorClosesThePdi()
        Using S As New Sim()
            S.Connect()
            S.Press("In_S_SCI_T211")
            Assert.Equal("EIL Formal Telegram Error", S.Text(CloseReason))
        End Using
    End Sub

    <Fact>
    Public Sub EfesTelegramErrorNeedsAReset()
        Using S As New Sim()
            S.Connect()
            S.Press("In_F_SCI_T211")
            Assert.Equal("EfeS Formal Telegram Error", S.Text(CloseReason))
            Assert.Equal("IMPERMISSIBLE", S.Text(PrimState))
            ' The severe-error reset gets 20 steps, as T5 does in Connect, so that the PDI can
            ' reach ESTABLISHED again.
            S.Press("T45in_Reset_Severe_Error1", 20)
            Assert.Equal("ESTABLISHED", S.Text(PrimState))
        End Using
    End Sub

    <Fact>
    Public Sub MaintenanceSuspendsThePdi()
        Using S As New Sim()
            S.Connect()
            ' Maintenance started on a connected EfeS suspends both PDI states and moves the
            ' substate to WAITING_FOR_NO_MAINTENANCE_TIMEOUT.
            S.Press("T44in_Initiate_Maintenance1")
            Assert.Equal("SUSPENDED", S.Text(PrimState))
            Assert.Equal("SUSPENDED", S.Text(SecState))
            Assert.Equal("WAITING_FOR_NO_MAINTENANCE_TIMEOUT", S.Text(EstSubState))
        End Using
    End Sub

    <Fact>
    Public Sub DisconnectClosesThePdiNormally()
        Using S As New Sim()
            S.Connect()
            S.Press("T48in_Disable_Or_Disconnect_PDI_EfeS1")
            Assert.Equal("PDI Normal Close", S.Text(CloseReason))
        End Using
    End Sub

    <Fact>
    Public Sub DataUpdateHoldsTheEfeSBack()
        Using S As New Sim()
            ' In_F_EST_D201 at 1 before Boot stops the EfeS in WAITING_FOR_DATA_UPDATE. The SMI
            ' press In_SMI_T71 then releases it to wait for the PDI.
            S.SetSlider("In_F_EST_D201", 1)
            S.Boot()
            Assert.Equal("WAITING_FOR_DATA_UPDATE", S.Text(EstSubState))
            S.Press("In_SMI_T71")
            Assert.Equal("WAITING_FOR_PDI_OR_MAINTENANCE", S.Text(EstSubState))
        End Using
    End Sub

    <Fact>
    Public Sub PowerOffDropsTheEfeS()
        Using S As New Sim()
            S.Connect()
            ' Power-off from the connected state must return T34out1 among the names from the
            ' press, and the EfeS falls back to NO_OPERATING_VOLTAGE.
            Dim Lit = S.Press("In_F_EST_T21")
            Assert.Equal("NO_OPERATING_VOLTAGE", S.Text(EstState))
            Assert.Contains("T34out1", Lit)
        End Using
    End Sub

End Class
