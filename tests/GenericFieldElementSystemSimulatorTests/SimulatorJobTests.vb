' The forms and the state machines' shared records are not built for several threads at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the simulator's real form (see FormDriver). A message between the state machines takes
''' a step or two per hop; eight steps (0.8 s of simulated time) after a press or a set input let
''' every exchange it starts run to its end.
''' </summary>
Friend NotInheritable Class Sim
    Inherits FormDriver

    ''' <summary>
    ''' Each Sim starts suspended and has already taken one default run of steps. The tests can
    ''' therefore read settled start states such as DISCONNECTED_NO_SCP and NO_OPERATING_VOLTAGE
    ''' straight away.
    ''' </summary>
    Public Sub New()
        MyBase.New(New GenericFieldElementSubsystemNewForm(), "SySimControlBar_GenericFieldElementSubsystemNew1", 8, 8)
        StartPaused()
        Steps()
    End Sub

    ''' <summary>
    ''' Powers the EfeS up and lets it boot (T1, T4).
    ''' </summary>
    Public Sub Boot()
        ' T1 alone leaves the EfeS at BOOTING, and T4 then takes it to INITIALISING, as
        ' BootWithoutMdmMakesTheEfeSReadyForThePdi checks one press at a time.
        Press("EsT_T1X1")
        Press("EsT_T4X1")
    End Sub

    ''' <summary>
    ''' T49 (connect) and T5 (SCP established) on the interlocking side.
    ''' </summary>
    Public Sub Connect()
        ' T49 alone stops the Prim side at REQUESTED_NO_SCP. The SCP press then starts the status
        ' exchange, giving RECEIVING_STATUS and SENDING_STATUS.
        Press("PrimT49in_Connect_PDI_EfeS1")
        Press("ScP_established1")
    End Sub
End Class

Public Class SimulatorJobTests

    ''' <summary>
    ''' These are the names of the form's output boxes, read with Text. They stay exactly as spelled
    ''' on the form, so renaming a control there means changing it here too.
    ''' </summary>
    Private Const PrimState = "PrimS_SCI_D50X1", PrimReason = "PrimD60out_PDI_Impermissible_Reason1"
    Private Const SecState = "ScI_D50X1", SecReason = "ScI_d60out_X1"
    Private Const EstState = "EsT_D51X1", EstSubState = "D52out_EST_EfeS_init_Substae1"

    <Fact>
    Public Sub BootWithoutMdmMakesTheEfeSReadyForThePdi()
        ' Using disposes the Sim even when an assertion fails, so no test leaves its form behind
        ' for the next.
        Using S As New Sim()
            Assert.Equal("DISCONNECTED_NO_SCP", S.Text(PrimState))
            Assert.Equal("NO_OPERATING_VOLTAGE", S.Text(EstState))
            S.Press("EsT_T1X1")
            Assert.Equal("BOOTING", S.Text(EstState))
            S.Press("EsT_T4X1")
            Assert.Equal("INITIALISING", S.Text(EstState))
            Assert.Equal("WAITING_FOR_PDI_OR_MAINTENANCE", S.Text(EstSubState))
            Assert.Equal("READY_FOR_PDI_NO_SCP", S.Text(SecState))
        End Using
    End Sub

    <Fact>
    Public Sub BootWithMdmWaitsForTheDataUpdate()
        Using S As New Sim()
            ' The slider is set before Boot, so the EfeS boots with MDM in use. It then waits in
            ' WAITING_FOR_DATA_UPDATE until the data-update press.
            S.SetSlider("Con_MDM_used1", 1)
            S.Boot()
            Assert.Equal("WAITING_FOR_DATA_UPDATE", S.Text(EstSubState))
            Assert.Equal("NOT_READY_FOR_PDI_NO_SCP", S.Text(SecState))
            S.Press("Finished_Data_Update1")
            Assert.Equal("WAITING_FOR_PDI_OR_MAINTENANCE", S.Text(EstSubState))
            Assert.Equal("READY_FOR_PDI_NO_SCP", S.Text(SecState))
        End Using
    End Sub

    <Fact>
    Public Sub ConnectingThePdiReachesEstablished()
        Using S As New Sim()
            S.Boot()
            ' Press returns a collection that is checked with Contains. The assertion message
            ' reads it as the outputs that pulsed during the press.
            Assert.True(S.Press("PrimT49in_Connect_PDI_EfeS1").Contains("PrimS_SCI_T6X1"), "T6 did not pulse")
            Assert.Equal("REQUESTED_NO_SCP", S.Text(PrimState))
            S.Press("ScP_established1")
            Assert.Equal("RECEIVING_STATUS", S.Text(PrimState))
            Assert.Equal("SENDING_STATUS", S.Text(SecState))
            S.Press("Status_Update_Compl1")
            Assert.Equal("ESTABLISHED", S.Text(PrimState))
            Assert.Equal("ESTABLISHED", S.Text(SecState))
            Assert.Equal("OPERATIONAL", S.Text(EstState))
        End Using
    End Sub

    <Fact>
    Public Sub OtherPdiVersionIsRejected()
        Using S As New Sim()
            ' The changed version is in place before boot. It only shows once the SCP press starts
            ' the exchange, which is the press where T46 pulses.
            S.SetText("ScI_D3X1", "2")
            S.Boot()
            S.Press("PrimT49in_Connect_PDI_EfeS1")
            Assert.True(S.Press("ScP_established1").Contains("PrimT46out_Con_Other_PDI_Version_Request1"), "T46 did not pulse")
            Assert.Equal("OTHER_VERSION_REQUIRED", S.Text(PrimState))
            Assert.Equal("PDI Other Version Required", S.Text(PrimReason))
            Assert.Equal("PDI Other Version Required", S.Text(SecReason))
            Assert.Equal("READY_FOR_PDI", S.Text(SecState))
            ' With the last version accepted (D39) the retry releases the PDI for maintenance.
            S.SetSlider("PrimD39in_Con_Last_PDI_Version1", 1)
            S.Press("PrimT47in_Con_Other_PDI_Version_Available1")
            Assert.Equal("SUSPENDED", S.Text(PrimState))
            Assert.Equal("SUSPENDED", S.Text(SecState))
        End Using
    End Sub

    <Fact>
    Public Sub ChecksumMismatchSuspendsBothSides()
        Using S As New Sim()
            S.SetText("ScI_D4X1", "999")
            S.Boot()
            S.Connect()
            ' Unlike the version mismatch, a checksum mismatch leaves both sides SUSPENDED
            ' straight after Connect.
            Assert.Equal("SUSPENDED", S.Text(PrimState))
            Assert.Equal("SUSPENDED", S.Text(SecState))
        End Using
    End Sub

    <Fact>
    Public Sub EfeSNotReadySuspendsUntilItHasBooted()
        Using S As New Sim()
            S.Connect()
            Assert.Equal("SUSPENDED", S.Text(PrimState))
            ' Connecting before boot suspends the Prim side. After Boot, one more default run of
            ' steps is taken before the Prim side is expected back in RECEIVING_STATUS.
            S.Boot()
            S.Steps()
            Assert.Equal("RECEIVING_STATUS", S.Text(PrimState))
        End Using
    End Sub

    <Fact>
    Public Sub TelegramErrorsCloseThePdiAndT45ReEstablishesIt()
        Using S As New Sim()
            S.Boot()
            S.Connect()
            S.Press("Status_Update_Compl1")
            S.Press("PrimS_SCI_T20_X1")
            Assert.Equal("IMPERMISSIBLE", S.Text(PrimState))
            ' T20 closes the PDI with this reason while the Sec side falls back to READY_FOR_PDI.
            ' T45 then restarts the status exchange rather than going straight to ESTABLISHED.
            Assert.Equal("EIL Protocol Error", S.Text(PrimReason))
            Assert.Equal("READY_FOR_PDI", S.Text(SecState))
            S.Press("PrimT45in_Reset_Severe_Error1")
            Assert.Equal("RECEIVING_STATUS", S.Text(PrimState))
            ' A formal telegram error from the EfeS side, raised during the restarted exchange,
            ' closes the PDI again with its own reason.
            S.Press("ScI_T21X1")
            Assert.Equal("IMPERMISSIBLE", S.Text(PrimState))
            Assert.Equal("EfeS Formal Telegram Error", S.Text(PrimReason))
        End Using
    End Sub

    <Fact>
    Public Sub MaintenanceAndNormalClose()
        Using S As New Sim()
            S.Boot()
            S.Connect()
            S.Press("PrimT44in_Initiate_Maintenance1")
            Assert.Equal("SUSPENDED", S.Text(PrimState))
            Assert.Equal("SUSPENDED", S.Text(SecState))
            S.Press("PrimT48in_Disconnect_PDI_EfeS1")
            Assert.Equal("DISCONNECTED", S.Text(PrimState))
        End Using
    End Sub

    <Fact>
    Public Sub NormalCloseOfAnActivePdi()
        Using S As New Sim()
            S.Boot()
            S.Connect()
            S.Press("Status_Update_Compl1")
            S.Press("PrimT48in_Disconnect_PDI_EfeS1")
            Assert.Equal("DISCONNECTED", S.Text(PrimState))
            ' Closed from ESTABLISHED, both sides report the same Normal Close reason.
            Assert.Equal("PDI Normal Close", S.Text(PrimReason))
            Assert.Equal("PDI Normal Close", S.Text(SecReason))
        End Using
    End Sub

    <Fact>
    Public Sub LosingTheScpRequestsANewOne()
        Using S As New Sim()
            S.Boot()
            S.Connect()
            S.Press("Status_Update_Compl1")
            S.Press("ScP_disconnected1")
            ' Losing the SCP sends the Prim side back to requesting one, while the Sec side stays
            ' ready without an SCP.
            Assert.Equal("REQUESTED_NO_SCP", S.Text(PrimState))
            Assert.Equal("READY_FOR_PDI_NO_SCP", S.Text(SecState))
        End Using
    End Sub

    <Fact>
    Public Sub EstablishingTimesOutAfterD2()
        Using S As New Sim()
            S.SetText("PrimS_SCI_D2X1", "2000")
            S.Boot()
            S.Connect()
            Assert.Equal("RECEIVING_STATUS", S.Text(PrimState))
            ' Each step is 0.1 s of simulated time, so these 20 steps add 2.0 s after Connect. The
            ' reason box must show the timeout by then.
            S.Steps(20)
            Assert.Equal("PDI Timeout", S.Text(PrimReason))
        End Using
    End Sub

    <Fact>
    Public Sub SilNotFulfilledWhileBootingFallsBack()
        Using S As New Sim()
            S.Press("EsT_T1X1")
            ' T5 pressed while the EfeS is still booting, with no T4, sends it to FALLBACK_MODE.
            S.Press("EsT_T5X1")
            Assert.Equal("FALLBACK_MODE", S.Text(EstState))
        End Using
    End Sub

End Class
