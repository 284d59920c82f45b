' The Log button opens the workbook with one column per core and writes the rows of each step.
Public Class LogTests
    Implements IDisposable
    Private ReadOnly F As New TestSimForm

    Public Sub Dispose() Implements IDisposable.Dispose
        F.Dispose()
    End Sub

    ' The logger's worksheet (stubs/Excel) and the text of one of its cells.
    Private Function Cell(Row As Integer, Col As Integer) As String
        Dim Field = GetType(LogSubSystem.OExcelLogger).GetField("WorkSht", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim Sheet = DirectCast(Field.GetValue(F.Master.Log), Microsoft.Office.Interop.Excel.Worksheet)
        Return CStr(Sheet.Cells(Row, Col).Value)
    End Function

    ' Presses Log with a watch for the "Is Excel installed?" message box that a failure shows.
    Private Sub PressLog()
        Using W As New ModalWatch
            F.Bar.OCLog.PerformClick()
            Application.DoEvents()
            Assert.Empty(W.Closed)
        End Using
    End Sub

    <Fact>
    Public Sub FirstPressWritesOneColumnPerCoreButTheControlBar()
        F.StartGate()
        PressLog()
        Assert.True(F.Master.Log.IsLogging)
        Dim Header = Enumerable.Range(2, 10).Select(Function(C) Cell(5, C)).ToList()
        Assert.Equal({"Time", "Line Type", "Message", "Parameters", "", "Dst", "", "Src", Nothing, Nothing}, Header)
    End Sub

    <Fact>
    Public Sub StepWritesTheFlowIntoSenderAndReceiverColumns()
        F.Src.SendValue = 7
        F.StartGate()
        PressLog()
        F.Bar.OCPause.PerformClick()   ' first step: Src sends 7 to Dst
        Assert.Equal({"SystemFlow", "Out", "7"}, {Cell(7, 3), Cell(7, 4), Cell(7, 5)})
        Assert.Equal({"In <<<---", "<<<---", "<<<--- Out"}, {Cell(7, 7), Cell(7, 8), Cell(7, 9)})
    End Sub

    <Fact>
    Public Sub StepWritesEnteredStatesIntoTheCoreColumn()
        F.Src.EnterOnAdvance = "Idle"
        F.StartGate()
        PressLog()
        F.Bar.OCPause.PerformClick()
        Assert.Equal({"StateChange", "Idle"}, {Cell(7, 3), Cell(7, 9)})
        Assert.Null(Cell(7, 7))
    End Sub

    <Fact>
    Public Sub SecondPressStopsWritingRows()
        F.Src.SendValue = 7
        F.StartGate()
        PressLog()
        PressLog()
        Assert.False(F.Master.Log.IsLogging)
        F.Bar.OCPause.PerformClick()
        Assert.Null(Cell(7, 4))
    End Sub
End Class
