''' <summary>
''' Walks the EfeS state machine of the IO simulator through its buttons (power, boot, power off,
''' SIL, reset, PDI connect and maintenance), reading the general state EsT_EfeS_Gen1 and the
''' substate EsT_D52_SubSTD1 after each press. Every test starts paused and takes two steps before
''' its first press. Each press then runs five steps before its state is read, so each assertion
''' sees the state that press reached.
''' </summary>
Public Class EstTests

    <Fact>
    Public Sub PowerOnAndBootWaitForPdiThenConnectionMakesItOperational()
        Using S As New SimDriver()
            S.StartPaused()
            S.Steps(2)
            Assert.Equal("NO_OPERATING_VOLTAGE", S.Text("EsT_EfeS_Gen1"))
            S.Press("EsT_T1X1")
            Assert.Equal("BOOTING", S.Text("EsT_EfeS_Gen1"))
            S.Press("EsT_T4X1")
            Assert.Equal("INITIALISING", S.Text("EsT_EfeS_Gen1"))
            Assert.Equal("WAITING_FOR_PDI_OR_MAINTENANCE", S.Text("EsT_D52_SubSTD1"))
            S.Press("ScI_T5X1")
            ' The PDI buttons alone do not finish the connection; OPERATIONAL shows only after 20
            ' further steps.
            S.Press("S_SCI_T49_New1")
            S.Steps(20)
            Assert.Equal("OPERATIONAL", S.Text("EsT_EfeS_Gen1"))
        End Using
    End Sub

    <Fact>
    Public Sub PowerOffSilAndResetLeaveTheBootPath()
        Using S As New SimDriver()
            S.StartPaused()
            S.Steps(2)
            S.Press("EsT_T1X1")
            ' EsT_T2X1 right after power-on goes back to NO_OPERATING_VOLTAGE, and the boot button
            ' then has no effect.
            S.Press("EsT_T2X1")
            Assert.Equal("NO_OPERATING_VOLTAGE", S.Text("EsT_EfeS_Gen1"))
            S.Press("EsT_T4X1")
            Assert.Equal("NO_OPERATING_VOLTAGE", S.Text("EsT_EfeS_Gen1"))
            S.Press("EsT_T1X1")
            ' EsT_T5X1 after powering on again leads to FALLBACK_MODE, and EsT_T3X1 leaves it for
            ' BOOTING.
            S.Press("EsT_T5X1")
            Assert.Equal("FALLBACK_MODE", S.Text("EsT_EfeS_Gen1"))
            S.Press("EsT_T3X1")
            Assert.Equal("BOOTING", S.Text("EsT_EfeS_Gen1"))
        End Using
    End Sub

    <Fact>
    Public Sub MaintenanceButtonsDriveTheInitialisingSubstates()
        Using S As New SimDriver()
            S.StartPaused()
            ' With Con_MDM_Used1 set before the run steps, initialising waits for a data update
            ' instead of the PDI.
            S.SetSlider("Con_MDM_Used1", 1)
            S.Steps(2)
            S.Press("EsT_T1X1")
            S.Press("EsT_T4X1")
            Assert.Equal("WAITING_FOR_DATA_UPDATE", S.Text("EsT_D52_SubSTD1"))
            ' SmI_T6X1 moves the substate to waiting for PDI or maintenance, SmI_T7X1 moves it
            ' back to the data update, and SmI_T8X1 returns the EfeS to BOOTING.
            S.Press("SmI_T6X1")
            Assert.Equal("WAITING_FOR_PDI_OR_MAINTENANCE", S.Text("EsT_D52_SubSTD1"))
            Assert.Equal("READY_FOR_PDI_NO_SCP", S.Text("ScI_EfeS_Gen2"))
            S.Press("SmI_T7X1")
            Assert.Equal("WAITING_FOR_DATA_UPDATE", S.Text("EsT_D52_SubSTD1"))
            S.Press("SmI_T8X1")
            Assert.Equal("BOOTING", S.Text("EsT_EfeS_Gen1"))
            S.Press("EsT_T5X1")
            Assert.Equal("FALLBACK_MODE", S.Text("EsT_EfeS_Gen1"))
            ' SmI_T9X1 leaves FALLBACK_MODE for BOOTING, as EsT_T3X1 does.
            S.Press("SmI_T9X1")
            Assert.Equal("BOOTING", S.Text("EsT_EfeS_Gen1"))
        End Using
    End Sub

    <Fact>
    Public Sub MaintenanceCommandAndResetAreIgnoredOutsideTheirStates()
        Using S As New SimDriver()
            S.StartPaused()
            S.Steps(2)
            S.Press("EsT_T1X1")
            S.Press("EsT_T4X1")
            ' Without Con_MDM_Used1 the substate is already waiting for PDI or maintenance, and
            ' SmI_T7X1 leaves it there; SmI_T9X1 outside FALLBACK_MODE leaves INITIALISING
            ' unchanged.
            S.Press("SmI_T7X1")
            Assert.Equal("WAITING_FOR_PDI_OR_MAINTENANCE", S.Text("EsT_D52_SubSTD1"))
            S.Press("SmI_T9X1")
            Assert.Equal("INITIALISING", S.Text("EsT_EfeS_Gen1"))
        End Using
    End Sub

    ''' <summary>
    ''' SMI_IO forwards each maintenance pulse of a step once: one press one event, two pulses two
    ''' (counted where IO_EST receives them).
    ''' </summary>
    <Fact>
    Public Sub EachMaintenancePulseIsForwardedOnce()
        Using S As New SimDriver()
            S.StartPaused()
            S.Steps(2)
            ' The EfeS is not powered on, yet the maintenance press is still forwarded. Two steps
            ' bring it to IO_EST, and Received counts the last of them.
            S.Press("SmI_T7X1", 2)
            Assert.Equal(1, S.Received("SubS_IO_SR.IO_EST", "p3inout", "MDM_Commanded_Maintenance"))
            S.PulseTwice("SmI_T7X1", 2)
            Assert.Equal(2, S.Received("SubS_IO_SR.IO_EST", "p3inout", "MDM_Commanded_Maintenance"))
        End Using
    End Sub

End Class
