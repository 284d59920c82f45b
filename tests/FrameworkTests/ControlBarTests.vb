' The control bar's button states through the start gate and Run / Pause / Step / Stop, and the
' order of one simulation step.
Public Class ControlBarTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test starts from a fresh
    ''' form, and Dispose closes it afterwards.
    ''' </summary>
    Private ReadOnly F As New TestSimForm
    Private ReadOnly Bar As PredefinedControls.SySimControlBar = F.Bar

    Public Sub Dispose() Implements IDisposable.Dispose
        F.Dispose()
    End Sub

    ' Enabled state of Run, Pause, Step and Stop, in that order.
    Private Function Buttons() As String
        ' With only Run and Pause enabled this gives "on,on,off,off".
        Return String.Join(",", {Bar.OCRun, Bar.OCPause, Bar.OCStep, Bar.OCExit}.Select(Function(B) If(B.Enabled, "on", "off")))
    End Function

    <Fact>
    Public Sub GateEnablesRunAndPauseOnly()
        F.StartGate()
        ' With both cores ready, the gate has already passed by the time StartGate returns.
        Assert.True(F.Master.GetReady)
        Assert.Equal("on,on,off,off", Buttons())
    End Sub

    <Fact>
    Public Sub GateKeepsPollingUntilEveryCoreIsReady()
        ' One core that is not ready keeps the gate shut, so all four buttons stay off.
        F.Dst.Ready = False
        F.StartGate()
        Assert.Equal("off,off,off,off", Buttons())
        F.Dst.Ready = True
        ' The gate polls again after a delay, so the loop pumps window messages for up to 3 s
        ' until a poll sees Dst ready.
        Dim Until = Date.Now.AddSeconds(3)
        While Not F.Master.GetReady AndAlso Date.Now < Until
            Application.DoEvents()
        End While
        Assert.Equal("on,on,off,off", Buttons())
    End Sub

    <Fact>
    Public Sub RunEnablesPauseAndStopOnly()
        F.StartGate()
        Bar.OCRun.PerformClick()
        Assert.Equal("off,on,off,on", Buttons())
        ' Run alone does not advance the clock yet; the first step comes later.
        Assert.Equal("0.000", Bar.OCTime.Text)
    End Sub

    <Fact>
    Public Sub PauseWhileRunningEnablesRunStepAndStop()
        F.StartGate()
        Bar.OCRun.PerformClick()
        Bar.OCPause.PerformClick()
        Assert.True(F.Master.GetSuspended)
        Assert.Equal("on,off,on,on", Buttons())
    End Sub

    <Fact>
    Public Sub StepWhileRunningOnlyPauses()
        F.StartGate()
        Bar.OCRun.PerformClick()
        Bar.OCStep.PerformClick()
        Assert.True(F.Master.GetSuspended)
        ' Here Step acts only as Pause, so the clock stays at zero.
        Assert.Equal("0.000", Bar.OCTime.Text)
        Assert.Equal("on,off,on,on", Buttons())
    End Sub

    <Fact>
    Public Sub StepWhilePausedAdvancesOneStep()
        F.StartGate()
        ' Pause from the gated state, before any Run, is enough to allow stepping.
        Bar.OCPause.PerformClick()
        Assert.Equal("0.000", Bar.OCTime.Text)
        Bar.OCStep.PerformClick()
        Bar.OCStep.PerformClick()
        ' Two steps from zero read 0.200, so each step advances 0.1 s by default.
        Assert.Equal("0.200", Bar.OCTime.Text)
        Assert.Equal("on,off,on,on", Buttons())
    End Sub

    <Fact>
    Public Sub StopHaltsAndRunsTheGateAgain()
        F.StartGate()
        Bar.OCRun.PerformClick()
        ' Dst is made unready first, so the gate that Stop starts again cannot pass and every
        ' button stays off.
        F.Dst.Ready = False
        Bar.OCExit.PerformClick()
        Assert.True(F.Master.GetHalted)
        Assert.Equal("off,off,off,off", Buttons())
    End Sub

    <Fact>
    Public Sub RunAfterStopStartsAgainAtTimeZero()
        F.StartGate()
        Bar.OCPause.PerformClick()
        Bar.OCStep.PerformClick()
        Bar.OCExit.PerformClick()
        ' Dst is still ready here, so the restarted gate passes and Run and Pause come back on.
        Assert.Equal("on,on,off,off", Buttons())
        Bar.OCPause.PerformClick()
        ' Reading 0.000 rather than 0.100 shows that Stop reset the clock.
        Assert.Equal("0.000", Bar.OCTime.Text)
    End Sub

    <Fact>
    Public Sub StepReadsAllInputsThenAdvancesAllThenWritesAll()
        F.StartGate()
        Bar.OCPause.PerformClick()
        F.Trace.Clear()
        Bar.OCStep.PerformClick()
        ' A step reads the inputs of every part before any part advances, and advances them all
        ' before any writes.
        Assert.Equal({"Read Src", "Read Dst", "Advance Src", "Advance Dst", "Write Src", "Write Dst"}, F.Trace)
    End Sub

    ' The right-click menu's boxes and Done items, and the master's step timer, are not public.
    Private Function Member(Owner As Object, Name As String) As Object
        Dim Flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim T As Type = Owner.GetType
        ' GetProperty and GetField with NonPublic do not find private members declared on a base
        ' class, so the loop climbs the base types until one of them declares the name.
        While T.GetProperty(Name, Flags) Is Nothing AndAlso T.GetField(Name, Flags) Is Nothing
            T = T.BaseType
        End While
        If T.GetProperty(Name, Flags) IsNot Nothing Then Return T.GetProperty(Name, Flags).GetValue(Owner)
        Return T.GetField(Name, Flags).GetValue(Owner)
    End Function

    <Fact>
    Public Sub MenuSetsTheStepAndTheSlowdownOfTheRun()
        F.StartGate()
        ' The comma form is read as 0.5; the 100 ms interval below depends on that.
        CType(Member(Bar, "TSimulationStep"), ToolStripItem).Text = "0,5"
        CType(Member(Bar, "DoneToolStripMenuItem"), ToolStripItem).PerformClick()
        CType(Member(Bar, "TSlowDown"), ToolStripItem).Text = "0.2"
        CType(Member(Bar, "ToolStripMenuItem1"), ToolStripItem).PerformClick()
        Bar.OCRun.PerformClick()
        Dim Tmr = CType(Member(F.Master, "Tmr"), Timer)
        ' The interval is step × slowdown: 0.5 s × 0.2 = 0.1 s, which is 100 ms.
        Assert.Equal(100, Tmr.Interval)
        ' Set during the run, both apply from the next tick: it advances 0.05 s, and ticks come
        ' every 0.05 s x 4.
        CType(Member(Bar, "TSimulationStep"), ToolStripItem).Text = "0.05"
        CType(Member(Bar, "DoneToolStripMenuItem"), ToolStripItem).PerformClick()
        CType(Member(Bar, "TSlowDown"), ToolStripItem).Text = "4"
        CType(Member(Bar, "ToolStripMenuItem1"), ToolStripItem).PerformClick()
        Dim Until = Date.Now.AddSeconds(3)
        While Bar.OCTime.Text = "0.000" AndAlso Date.Now < Until
            Application.DoEvents()
        End While
        Bar.OCPause.PerformClick()
        ' Pausing right after the first tick shows one step of 0.05 s, not 0.5 s, so the new step
        ' took effect.
        Assert.Equal("0.050", Bar.OCTime.Text)
        Assert.Equal(200, Tmr.Interval)
        ' A box without a positive number keeps the setting and shows it again.
        CType(Member(Bar, "TSimulationStep"), ToolStripItem).Text = "0"
        CType(Member(Bar, "DoneToolStripMenuItem"), ToolStripItem).PerformClick()
        ' The rejected "0" is replaced by the stored step of 0.05.
        Assert.Equal("0.05", CType(Member(Bar, "TSimulationStep"), ToolStripItem).Text)
    End Sub
End Class
