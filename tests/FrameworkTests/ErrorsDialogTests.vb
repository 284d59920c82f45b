' The Errors button opens the dialog listing start-gate errors, then check errors; its icon level
' and tooltip follow both lists.
Public Class ErrorsDialogTests
    Implements IDisposable
    ' Dst does not drive Src's input: Check warns about it.
    Private ReadOnly F As New TestSimForm(DstBindsBack:=False)

    Public Sub Dispose() Implements IDisposable.Dispose
        F.Dispose()
    End Sub

    <Fact>
    Public Sub ErrorsDialogListsGateThenCheckErrors()
        F.Dst.Ready = False
        F.StartGate()
        Assert.True(F.Bar.OCErrors.Enabled)
        Using W As New ModalWatch
            F.Bar.OCErrors.PerformClick()
            Dim Dlg = Assert.IsType(Of ErrorForm)(Assert.Single(W.Closed))
            Dim Text = Dlg.ErrorText.Text
            Dim Gate = Text.IndexOf("Error:Dst not ready")
            Dim Check = Text.IndexOf("Warning:No driving output ports connected" & ControlChars.NewLine & "  Input port 'In' on part 'Src'")
            Assert.InRange(Gate, 0, Integer.MaxValue)
            Assert.InRange(Check, Gate + 1, Integer.MaxValue)
        End Using
    End Sub

    <Fact>
    Public Sub GateErrorsShowTheButtonAtErrorLevelAndHeadItsTooltip()
        F.Dst.Ready = False
        F.StartGate()
        ' The gate polls every 0.1 s; the button shows what the last poll found.
        Dim Until = Date.Now.AddSeconds(3)
        While Not F.Bar.OCErrors.ToolTipText.Contains("Dst not ready") AndAlso Date.Now < Until
            Application.DoEvents()
        End While
        Assert.Equal("IOCErrorsActiveEnabled2.ico", F.Bar.OCErrors.ImageKey)
        Assert.StartsWith("Error:Dst not ready", F.Bar.OCErrors.ToolTipText)
        Assert.Contains("Warning:No driving output ports connected", F.Bar.OCErrors.ToolTipText)
    End Sub
End Class
