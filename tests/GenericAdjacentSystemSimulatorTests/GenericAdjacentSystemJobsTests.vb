''' <summary>
''' The jobs of the adjacent-system simulator, driven through its real form and SimMaster the way a
''' user drives them: start gate, control-bar Pause (start suspended) and Step, the form's buttons
''' and text boxes, and the form's output boxes and pulse lamps (see FormDriver; each message hop
''' between the blocks takes one step, a press gets eight).
''' </summary>
Public Class GenericAdjacentSystemJobsTests
    Inherits FormDriver

    Public Sub New()
        MyBase.New(New GenericAdjacentSystemForm(), "SySimControlBar_GenericAdjacentSystem1", 8, 0, Shown:=True)
    End Sub

    ''' <summary>Start gate passed, then Pause starts the run suspended and Step advances it.</summary>
    Private Sub StartSuspended()
        Assert.True(Bar.OCRun.Enabled, "Run must be enabled after the start gate")
        StartPaused()
        Steps(3)
    End Sub

    Private Sub AssertStates(Prim As String, Sec As String)
        Assert.Equal(Prim & " / " & Sec, Text("ScI_Prim_D50X1") & " / " & Text("ScI_Sec_D50X1"))
    End Sub

    Private Sub AssertReasons(Prim As String, Sec As String)
        Assert.Equal(Prim & " / " & Sec, Text("D60out_PDI_Impermissible_Reason1") & " / " & Text("Sec_d60_PDI_Close_Reason1"))
    End Sub

    Private Sub EstablishScp()
        Press("ScI_X_T5X1")
        AssertStates("RECEIVING_SEC_STATUS", "SENDING_SEC_STATUS")
    End Sub

    <Fact>
    Public Sub StartingTheSimulationRequestsTheScp()
        StartSuspended()
        AssertStates("REQUESTED_NO_SCP", "REQUESTED_NO_SCP")
        Assert.Equal(1, Pulses("ScI_Prim_T6X1"))
    End Sub

    <Fact>
    Public Sub RunStepsByItselfAndStopRestartsFromScratch()
        Assert.True(Bar.OCRun.Enabled)
        Bar.OCRun.PerformClick()
        WaitFor(Function() Text("ScI_Sec_D50X1") <> "")
        AssertStates("REQUESTED_NO_SCP", "REQUESTED_NO_SCP")
        CType(Ctl("ScI_X_T5X1"), Button).PerformClick()
        WaitFor(Function() Text("ScI_Prim_D50X1") = "RECEIVING_SEC_STATUS")
        AssertStates("RECEIVING_SEC_STATUS", "SENDING_SEC_STATUS")
        Bar.OCExit.PerformClick()
        WaitFor(Function() Bar.OCRun.Enabled)
        Bar.OCRun.PerformClick()
        WaitFor(Function() Text("ScI_Prim_D50X1") = "REQUESTED_NO_SCP")
        AssertStates("REQUESTED_NO_SCP", "REQUESTED_NO_SCP")
    End Sub

    ''' <summary>Lets the control bar's timers run until the condition holds (at most 5 s).</summary>
    Private Sub WaitFor(Condition As Func(Of Boolean))
        Dim Deadline As Date = Now.AddSeconds(5)
        While Not Condition() AndAlso Now < Deadline
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    <Fact>
    Public Sub ConnectionIsEstablishedStepByStep()
        StartSuspended()
        EstablishScp()
        Press("T1in_Sec_Status_Report_Completed1")
        AssertStates("CHECKING_SEC_STATUS", "RECEIVING_PRIM_STATUS")
        Assert.Equal(1, Pulses("ScI_Prim_T27X1"))
        Press("ScI_Prim_T25X1")
        AssertStates("SENDING_PRIM_STATUS", "RECEIVING_PRIM_STATUS")
        Press("T2in_Prim_Status_Report_Completed1")
        AssertStates("WAITING_FOR_INIT_COMPLETION", "CHECKING_PRIM_STATUS")
        Assert.Equal(1, Pulses("ScI_Sec_T27X1"))
        Press("ScI_Sec_T24X1")
        AssertStates("ESTABLISHED", "ESTABLISHED")
        Assert.Equal(1, Pulses("T11out_PDI_Connection_Established1"))
        AssertReasons("", "")
        ' Losing the SCP closes the established connection and asks for a new SCP.
        Press("ScI_X_T10X1")
        AssertStates("REQUESTED_NO_SCP", "REQUESTED_NO_SCP")
        Assert.Equal(1, Pulses("T17out_PDI_Connection_Closed1"))
        Assert.Equal(1, Pulses("ScI_Prim_T6X1"))
    End Sub

    <Theory>
    <InlineData("ScI_Sec_D3X1", "2", "PDI Other Version Required")>
    <InlineData("ScI_Sec_D4X1", "999", "PDI Checksum Mismatch")>
    Public Sub MismatchMakesTheConnectionImpermissible(Box As String, Value As String, Reason As String)
        Ctl(Box).Text = Value
        StartSuspended()
        Press("ScI_X_T5X1")
        AssertStates("IMPERMISSIBLE", "READY_FOR_PDI")
        AssertReasons(Reason, Reason)
    End Sub

    <Theory>
    <InlineData("ScI_Prim_T20X1", "Prim Protocol Error")>
    <InlineData("ScI_Prim_T21X1", "Prim Formal Telegram Error")>
    <InlineData("ScI_Prim_T22X1", "Prim Content Telegram Error")>
    Public Sub PrimTelegramErrorClosesTheConnection(Btn As String, Reason As String)
        StartSuspended()
        EstablishScp()
        Press(Btn)
        AssertStates("IMPERMISSIBLE", "READY_FOR_PDI")
        AssertReasons(Reason, Reason)
    End Sub

    <Theory>
    <InlineData("ScI_Sec_T20X1", "Sec Protocol Error")>
    <InlineData("ScI_Sec_T21X1", "Sec Formal Telegram Error")>
    <InlineData("ScI_Sec_T22X1", "Sec Content Telegram Error")>
    Public Sub SecTelegramErrorResetsThePdi(Btn As String, Reason As String)
        StartSuspended()
        EstablishScp()
        Press(Btn)
        AssertStates("IMPERMISSIBLE", "READY_FOR_PDI")
        AssertReasons(Reason, Reason)
    End Sub

    <Fact>
    Public Sub ResetSevereErrorRestartsTheConnection()
        StartSuspended()
        EstablishScp()
        Press("ScI_Prim_T20X1")
        AssertStates("IMPERMISSIBLE", "READY_FOR_PDI")
        Press("T45in_Reset_Severe_Error1")
        AssertStates("RECEIVING_SEC_STATUS", "SENDING_SEC_STATUS")
    End Sub

    <Fact>
    Public Sub ScpLostWhileImpermissibleNeedsResetAndNewScp()
        StartSuspended()
        EstablishScp()
        Press("ScI_Prim_T20X1")
        Press("ScI_X_T10X1")
        AssertStates("IMPERMISSIBLE_NO_SCP", "REQUESTED_NO_SCP")
        Press("ScI_X_T5X1")
        AssertStates("IMPERMISSIBLE", "READY_FOR_PDI")
        Press("ScI_X_T10X1")
        Press("T45in_Reset_Severe_Error1")
        AssertStates("REQUESTED_NO_SCP", "REQUESTED_NO_SCP")
        Assert.Equal(1, Pulses("ScI_Prim_T6X1"))
    End Sub

    <Fact>
    Public Sub SlowStatusExchangeTimesOut()
        Ctl("ScI_Prim_D2X1").Text = "1000"
        StartSuspended()
        ' Being retyped, the box holds no whole number: it keeps sending 1000 and the steps go on.
        Ctl("ScI_Prim_D2X1").Text = ""
        EstablishScp()
        Steps(12)
        AssertReasons("PDI Timeout", "PDI Timeout")
        ' The Prim side retries at once: a new version check brings both sides back.
        AssertStates("RECEIVING_SEC_STATUS", "SENDING_SEC_STATUS")
    End Sub

    ''' <summary>
    ''' The pulses that reach Help1's status-report input in one step (as from an upstream port that
    ''' pulses twice) are each forwarded once: counted where Adj_Sec receives them, one step later.
    ''' </summary>
    <Fact>
    Public Sub EachStatusReportPulseIsForwardedOnce()
        StartSuspended()
        EstablishScp()
        Press("T1in_Sec_Status_Report_Completed1", 2)
        Assert.Equal(1, Received("GenericAdjacentSystem.Adj_Sec", "p2inout", "Sec_Status_Report_Completed"))
        PulseTwice("T1in_Sec_Status_Report_Completed1", 2)
        Assert.Equal(2, Received("GenericAdjacentSystem.Adj_Sec", "p2inout", "Sec_Status_Report_Completed"))
    End Sub
End Class
