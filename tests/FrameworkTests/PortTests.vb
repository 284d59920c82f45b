' Ports bound by core name carry values, and messages reach their owner's queue through SMQueued.
Public Class PortTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own freshly built, bound
    ''' and checked simulator form.
    ''' </summary>
    Private ReadOnly F As New TestSimForm
    Private ReadOnly Bar As PredefinedControls.SySimControlBar = F.Bar

    Public Sub Dispose() Implements IDisposable.Dispose
        ' TestSimForm's Dispose halts a shown master and runs its gate again, so no timer from
        ' this test keeps running into the next.
        F.Dispose()
    End Sub

    ' Starts paused (first step at 0.000), then takes N more steps.
    Private Sub RunSteps(N As Integer)
        F.StartGate()
        Bar.OCPause.PerformClick()
        ' With N = 0 the run stops after the first step. RunSteps(1) takes one more step, which is
        ' what a value needs to cross a port.
        For I = 1 To N
            Bar.OCStep.PerformClick()
        Next
    End Sub

    <Fact>
    Public Sub PortBoundByNameCarriesTheValueOneStepLater()
        F.Src.SendValue = 42
        RunSteps(1)
        ' Trace: at 0.000 Src's advance sets Out to 42 and the outputs are written. On the extra
        ' step, Dst's advance latches that 42 from In into Received.
        Assert.Equal(42, F.Dst.Received)
        Assert.True(F.Dst.InP.HasNewValue)
    End Sub

    <Fact>
    Public Sub BindingAnOutputToAnOutputIsAnError()
        Dim E As New OErrorList
        F.Src.GetSimCore.BindPort(F.Dst.GetSimCore, "Out", "Out", E)
        Assert.True(E.HasErrors)
        Assert.Contains("Output port connected to output port", E.Format())
    End Sub

    <Fact>
    Public Sub IntegerOutputBoundToADoubleInputPassesTheCheckAndCarriesTheValue()
        Dim InD As New OInputPort(Of Double)("InD", F.Dst.GetSimCore, F.Dst)
        Dim E As New OErrorList
        F.Src.GetSimCore.BindPort(F.Dst.GetSimCore, "Out", "InD", E)
        F.Src.GetSimCore.Check(E)
        ' An empty report means the Integer-to-Double binding passed the check with no error. The
        ' 42 sent later then arrives as 42.0.
        Assert.Equal("", E.Format())
        F.Src.SendValue = 42
        RunSteps(1)
        Assert.Equal(42.0, InD.GetLatchedValue())
    End Sub

    <Fact>
    Public Sub EventReachesTheOwnerQueueWithItsSender()
        RunSteps(0)
        Dim M As New TestMsg("EV", SMMessageType.Event_)
        F.Src.OutP.SendEvent(M)
        Bar.OCStep.PerformClick()   ' written out
        Assert.True(F.Dst.Queue.IsEmpty)
        Bar.OCStep.PerformClick()   ' read in
        Assert.Same(M, F.Dst.Queue.GetMsg())
        Assert.Same(F.Src, M.GetSender)
    End Sub

    <Fact>
    Public Sub SignalReachesTheOwnerOnlyWhenThePortAllowsIt()
        RunSteps(0)
        ' The allowed name is given in lower case while A's id is SIG-A. A still gets through, so
        ' letter case does not decide the match here.
        F.Dst.InP.AddAllowedInputSignal("sig-a")
        Dim A As New TestMsg("SIG-A", SMMessageType.Signal), B As New TestMsg("SIG-B", SMMessageType.Signal)
        F.Src.OutP.SendEvent(A)
        F.Src.OutP.SendEvent(B)
        Bar.OCStep.PerformClick()
        Bar.OCStep.PerformClick()
        Assert.Same(A, F.Dst.Queue.GetMsg())
        Assert.True(F.Dst.Queue.IsEmpty)
        ' The refused one is a runtime error on the Errors button.
        Assert.True(Bar.OCErrors.Enabled)
        Assert.Contains("Msg SIG-B cannot be received by port In", Bar.OCErrors.ToolTipText)
    End Sub
End Class
