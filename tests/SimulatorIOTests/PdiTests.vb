''' <summary>
''' Establishes the PDI between the S_SCI and ScI sides of the IO simulator and checks how
''' configuration, protocol errors, SCP loss, disable and maintenance move the connection state
''' S_SCI_EfeS_Gen1. Each test uses a fresh SimDriver. Settings are made before Establish, so they
''' apply to the first connection attempt.
''' </summary>
Public Class PdiTests

    <Fact>
    Public Sub ScpAndEnableEstablishBothSides()
        Using S As New SimDriver()
            S.Establish()
            Assert.Equal("ESTABLISHED", S.Text("S_SCI_EfeS_Gen1"))
            Assert.Equal("ESTABLISHED", S.Text("ScI_EfeS_Gen2"))
            Assert.Equal("No Error", S.Text("S_SCI_D60_New1"))
        End Using
    End Sub

    <Fact>
    Public Sub OtherPdiVersionWaitsForAnotherVersion()
        Using S As New SimDriver()
            ' A PDI version of 2 leads to OTHER_VERSION_REQUIRED instead of ESTABLISHED.
            S.SetText("S_SCI_D31", "2")
            S.Establish()
            Assert.Equal("OTHER_VERSION_REQUIRED", S.Text("S_SCI_EfeS_Gen1"))
        End Using
    End Sub

    <Fact>
    Public Sub ChecksumMismatchSuspendsWhenChecksumIsUsed()
        Using S As New SimDriver()
            ' Both the checksum slider and the value 456 are set before connecting; with the
            ' checksum in use, this value stops the connection at SUSPENDED.
            S.SetSlider("Checksum_Used1", 1)
            S.SetText("S_SCI_D41", "456")
            S.Establish()
            Assert.Equal("SUSPENDED", S.Text("S_SCI_EfeS_Gen1"))
        End Using
    End Sub

    <Fact>
    Public Sub PrimaryProtocolErrorIsImpermissibleUntilReset()
        Using S As New SimDriver()
            S.Establish()
            ' An S_SCI protocol error makes the PDI impermissible and shows EIL Protocol Error;
            ' S_SCI_T45_New1 with 20 steps brings it back to ESTABLISHED.
            S.Press("S_SCI_T201")
            Assert.Equal("IMPERMISSIBLE", S.Text("S_SCI_EfeS_Gen1"))
            Assert.Equal("EIL Protocol Error", S.Text("S_SCI_D60_New1"))
            S.Press("S_SCI_T45_New1", 20)
            Assert.Equal("ESTABLISHED", S.Text("S_SCI_EfeS_Gen1"))
        End Using
    End Sub

    <Fact>
    Public Sub SecondaryProtocolErrorResetsThePdi()
        Using S As New SimDriver()
            S.Establish()
            ' The ScI-side error also sends the EfeS back to INITIALISING; the press gets ten
            ' steps instead of five so this reaches the EfeS state.
            S.Press("ScI_T20X1", 10)
            Assert.Equal("IMPERMISSIBLE", S.Text("S_SCI_EfeS_Gen1"))
            Assert.Equal("EfeS Protocol Error", S.Text("S_SCI_D60_New1"))
            Assert.Equal("INITIALISING", S.Text("EsT_EfeS_Gen1"))
        End Using
    End Sub

    <Fact>
    Public Sub ScpLossLeavesBothSidesWithoutScp()
        Using S As New SimDriver()
            S.Establish()
            ' Losing the SCP leaves both sides in their no-SCP states rather than disconnected.
            S.Press("ScP_Disconnected1")
            Assert.Equal("REQUESTED_NO_SCP", S.Text("S_SCI_EfeS_Gen1"))
            Assert.Equal("READY_FOR_PDI_NO_SCP", S.Text("ScI_EfeS_Gen2"))
        End Using
    End Sub

    <Fact>
    Public Sub DisableAndMaintenanceCloseTheConnection()
        Using S As New SimDriver()
            S.Establish()
            ' Two drivers, so each closure starts from its own established PDI. S_SCI_T48_New1
            ' disconnects; S_SCI_T44_New1 suspends the PDI and moves the EfeS substate to
            ' WAITING_FOR_NO_MAINTENANCE_TIMEOUT.
            S.Press("S_SCI_T48_New1")
            Assert.Equal("DISCONNECTED", S.Text("S_SCI_EfeS_Gen1"))
        End Using
        Using S As New SimDriver()
            S.Establish()
            S.Press("S_SCI_T44_New1", 10)
            Assert.Equal("SUSPENDED", S.Text("S_SCI_EfeS_Gen1"))
            Assert.Equal("WAITING_FOR_NO_MAINTENANCE_TIMEOUT", S.Text("EsT_D52_SubSTD1"))
        End Using
    End Sub

End Class
