' Writes a simulation log live into a visible Excel worksheet laid out like a sequence diagram.
' Callers register entity columns with AddColumn, and the first call also adds time, line-type,
' message and parameter columns. Open then starts Excel and writes the time base and the header
' row. Each log entry is written by OpenRow, then one AddCell per entity taking part, then
' CloseRow. CurrRowNum is the shared row cursor: Open sets it two rows below the header, and each
' CloseRow advances it by one. Header, row and entity cells each get a hidden comment carrying a
' cell type and an id, built by ExcelCommon.OExcelBase.EncodeCellComment.
Imports System.Math
Imports System.Windows.Forms.Control
Imports DravetraSySimControls
Imports SMSupport

Namespace LogSubSystem
Public Class OExcelLogger

    ''' <summary>
    ''' Declared WithEvents so that EWorkbookBeforeClose can handle this instance's
    ''' WorkbookBeforeClose event.
    ''' </summary>
    Private WithEvents Excel As Microsoft.Office.Interop.Excel.Application

    Private WorkSht As Microsoft.Office.Interop.Excel.Worksheet

    ''' <summary>
    ''' Sheet row that the current OpenRow/CloseRow pair writes to; Open sets it and CloseRow
    ''' advances it.
    ''' </summary>
    Private CurrRowNum As Integer
    Private BaseTime As TimeSpan

    Private IsOpen As Boolean = False
    Private IsSuspended As Boolean

    ''' <summary>
    ''' Columns keeps insertion order, and a column's position in it plus BaseColumn is its sheet
    ''' column; IndexedColumns finds columns by IndexKey; OpenCells gathers AddCell items until
    ''' CloseRow.
    ''' </summary>
    Private Columns As New List(Of OLogColumn)
    Private CurrentRow As OLogRow
    Private IndexedColumns As New SortedList(Of String, OLogColumn)
    Private OpenCells As New List(Of OLogCell)

    ''' <summary>
    ''' Indices into Excel's colour palette, assigned to Interior.ColorIndex.
    ''' </summary>
    Private Const BgRed As Integer = 46
    Private Const BgGreen As Integer = 4
    Private Const BgYellow As Integer = 6
    Private Const BgCommon As Integer = 34
    Private Const BgGray As Integer = 15
    Private Const BgWhite As Integer = 2
    Private Const BgGold As Integer = 44
    Private Const BgLightBlue As Integer = 37
    Private Const BgDarkGreen As Integer = 15

    ''' <summary>
    ''' TimeBaseRow and TimeBaseColumn locate the base-time cell B3; OpenRow's formula writes the
    ''' letter "B" directly, so TimeBaseColumn must stay 2 and TimeBaseRow must match the number in
    ''' that formula.
    ''' </summary>
    Private Const TimeBaseRow As Integer = 3
    Private Const TimeBaseColumn As Integer = 2
    Private Const HeaderRow As Integer = 5
    Private Const BaseColumn As Integer = 2

    '****************************
    Public Sub New()
        MyBase.New()

        Reset()

    End Sub

#Region "Interface"
    ''' <summary>
    ''' Clears only the column definitions; Excel, the sheet and the row cursor are untouched.
    ''' </summary>
    Public Sub Reset()

        Columns.Clear()
        IndexedColumns.Clear()

    End Sub

    ''' <summary>
    ''' Columns must already be registered, because the header loop below reads Columns; columns
    ''' added after Open get no header cell.
    ''' </summary>
    Public Sub Open(ByVal TheBaseTime As TimeSpan)

        Dim MyCellRange As Microsoft.Office.Interop.Excel.Range

        '---------------------------
        CurrRowNum = HeaderRow
        BaseTime = TheBaseTime
        ' Each call starts a new Excel instance and workbook.
        Excel = New Microsoft.Office.Interop.Excel.Application
        IsOpen = True

        Excel.Visible = True
        ' Comment markers are hidden because the logger attaches a hidden comment to most cells it
        ' writes.
        Excel.DisplayCommentIndicator = Microsoft.Office.Interop.Excel.XlCommentDisplayMode.xlNoIndicator

        '--- Instantiation of a workbook seems to være needed in order to ensure the target worksheet is shown properly at startup
        Dim wkbook As Microsoft.Office.Interop.Excel.Workbook
        wkbook = Excel.Workbooks.Add()

        With wkbook
            WorkSht = CType(.Worksheets(1),  _
                Microsoft.Office.Interop.Excel.Worksheet)
        End With

        '--- Set a generic background
        With WorkSht.Cells
            .Style.Interior.ColorIndex = BgCommon
        End With

        '---------------------------
        With WorkSht
            '--- Time base configuration
            MyCellRange = .Cells(TimeBaseRow, 1)
            MyCellRange.Value = "Time Base:"
            FormatBg(MyCellRange, BgWhite)
            FormatBorder(MyCellRange)

            MyCellRange = .Cells(TimeBaseRow, TimeBaseColumn)
            ' Stored in seconds; every row's time formula adds its offset to this cell, so editing
            ' it in the sheet shifts all row times.
            MyCellRange.Value = BaseTime.TotalSeconds
            FormatBg(MyCellRange, BgWhite)
            FormatBorder(MyCellRange)
        End With

        '---------------------------
        With WorkSht
            '--- Activate the freezepanes: to bve made after activation of the Window
            MyCellRange = .Cells(HeaderRow + 1, 1)
            ' Selecting A6 before freezing keeps rows 1 to 5, which hold the time base and header,
            ' fixed while scrolling.
            MyCellRange.Select()

            Excel.ActiveWindow.FreezePanes = True

            MyCellRange = .Cells(1, 1)
            MyCellRange.Select()
        End With

        '---------------------------
        Dim IsFirst As Boolean = True

        For Each C As OLogColumn In Columns
            With WorkSht
                MyCellRange = .Cells(CurrRowNum, C.GetColNum())
                MyCellRange.Value = C.GetEntityText
                MyCellRange.Font.Bold = True

                FormatId(MyCellRange, C.GetCellType(), C.GetEntityId())
                ' Spacer columns have empty text, so they keep the common background and only get
                ' a border.
                If C.GetEntityText() <> "" Then
                    FormatBg(MyCellRange, BgWhite)
                End If
                FormatBorder(MyCellRange)

                ' After AddBasicColumns the first column is the time column in column 2, shown
                ' right-aligned with three decimals; all other columns are centred.
                If IsFirst Then
                    .Columns(C.GetColNum, Type.Missing).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    .Columns(C.GetColNum, Type.Missing).NumberFormat = "0.000"
                    IsFirst = False
                Else
                    .Columns(C.GetColNum, Type.Missing).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                End If
            End With
        Next

        ' The header sits on row 5, so the first data row is 7 and row 6 stays blank.
        CurrRowNum += 2

    End Sub

    Public Sub Suspend(ByVal What As Boolean)

        ' AutoFit runs whenever Suspend is called while logging is active, before the flag
        ' changes; calling it while already suspended only updates the flag.
        If Not IsSuspended Then
            FinalizeResult()
        End If

        IsSuspended = What

    End Sub

    Public Function IsLogging() As Boolean

        Return IsOpen And Not IsSuspended

    End Function

    Public Sub FinalizeResult()

        WorkSht.Columns.AutoFit()

    End Sub

    ''' <summary>
    ''' A column whose IndexKey is already indexed is ignored. Otherwise an empty spacer column goes
    ''' before it: the first call yields Time 2, Line Type 3, Message 4, Parameters 5, spacer 6 and
    ''' C at 7; the next call gives spacer 8 and the new column 9.
    ''' </summary>
    Public Sub AddColumn(ByVal C As OLogColumn)

        If GetIndexedColumns(C.IndexKey()) Is Nothing Then

            If Columns.Count = 0 Then
                'Add the basic columns first
                AddBasicColumns()
            End If

            '--- Add a null column to introduce a unique time column
            DoAddColumn(New OLogColumn())

            DoAddColumn(C)
        End If

    End Sub

    ''' <summary>
    ''' Remembers the row for CloseRow, yields to pending window messages, then fills columns 2 to 5
    ''' of CurrRowNum; AddCell and CloseRow must follow on the same row.
    ''' </summary>
    Public Sub OpenRow(ByVal R As OLogRow)

        '--- Keep track of the current row
        CurrentRow = R

        '---------------------------
        System.Windows.Forms.Application.DoEvents()

        Dim MyCellRange As Microsoft.Office.Interop.Excel.Range
        Dim MyCalcFormula As String

        With WorkSht

            '--- Time
            MyCellRange = .Cells(CurrRowNum, BaseColumn)
            ' Scrolls the window so that the newest row stays visible.
            MyCellRange.Show()
            ' Builds a formula rather than a value, so the cell reads base time plus offset: a row
            ' at 12.5 s with a base of 10 s gives "=B3+2500/1000", which is 2.5 s more than B3.
            ' The invariant culture keeps the decimal point valid in the formula.
            MyCalcFormula = "=B" & TimeBaseRow.ToString() & "+" & (R.GetRowTime() - BaseTime).TotalMilliseconds.ToString(Globalization.CultureInfo.InvariantCulture) & "/1000"
            MyCellRange.Formula = MyCalcFormula
            FormatBg(MyCellRange, BgWhite)
            FormatBorder(MyCellRange)
            FormatId(MyCellRange, ExcelCommon.OExcelBase.EXCellType.Time, R.GetEntityId())

            '--- Line type
            MyCellRange = .Cells(CurrRowNum, BaseColumn + 1)
            MyCellRange.Value = R.FormatLineType()
            FormatId(MyCellRange, ExcelCommon.OExcelBase.EXCellType.LineType, R.GetEntityId())
            FormatBg(MyCellRange, BgWhite)
            FormatBorder(MyCellRange)

            '--- Message
            MyCellRange = .Cells(CurrRowNum, BaseColumn + 2)
            MyCellRange.Value = R.GetText()
            FormatId(MyCellRange, ExcelCommon.OExcelBase.EXCellType.Message, R.GetEntityId())
            FormatBg(MyCellRange, BgWhite)
            FormatBorder(MyCellRange)

            '--- Message parameters
            Dim MyStr As String = ""
            Dim MyLongStr As String = ""
            ' Only the short text from Encode is written; when the row has no params GetParams
            ' returns "", so the cell holds an empty string rather than "<Nothing>".
            SySimFWK.ODataUtils.Encode(R.GetParams, MyStr, MyLongStr)
            MyCellRange = .Cells(CurrRowNum, BaseColumn + 3)
            MyCellRange.Value = MyStr
            FormatId(MyCellRange, ExcelCommon.OExcelBase.EXCellType.MessageParameters, R.GetEntityId())
            FormatBg(MyCellRange, BgWhite)
            FormatBorder(MyCellRange)

        End With

    End Sub
    Public Sub CloseRow()
        ' 65536 serves as a starting minimum above any column number this logger assigns.
        Dim MinCol As Integer = 65536
        Dim MaxCol As Integer = 0
        Dim MinRange As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim MaxRange As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim MinCell As OLogCell = Nothing

        For Each C As OLogCell In OpenCells
            ' Cells are matched to columns by entity id; a cell whose entity has no registered
            ' column is skipped without any output.
            Dim MyColumn As OLogColumn = GetIndexedColumns(C.GetColumnEntityId())
            If MyColumn IsNot Nothing Then

                Dim MyCellRange As Microsoft.Office.Interop.Excel.Range
                MyCellRange = WorkSht.Cells(CurrRowNum, MyColumn.GetColNum())

                Dim MyPortTxt As String = C.GetPortText()
                If MyPortTxt = "" Then
                    MyPortTxt = "(-)"
                End If

                Dim MyCellType As ExcelCommon.OExcelBase.EXCellType = ExcelCommon.OExcelBase.EXCellType.Sender
                ' The direction sets both the fill colour and the cell type in the hidden comment:
                ' Send is gold, Receive light blue, and Internal and None gray.
                Select Case C.GetDirection()
                    Case OLogCell.EDirection.Send
                        FormatBg(MyCellRange, BgGold)
                        MyCellType = ExcelCommon.OExcelBase.EXCellType.Sender

                    Case OLogCell.EDirection.Receive
                        FormatBg(MyCellRange, BgLightBlue)
                        MyCellType = ExcelCommon.OExcelBase.EXCellType.Receiver

                    Case OLogCell.EDirection.Internal
                        FormatBg(MyCellRange, BgGray)
                        MyCellType = ExcelCommon.OExcelBase.EXCellType.Reflecter

                    Case OLogCell.EDirection.None
                        FormatBg(MyCellRange, BgGray)
                        MyCellType = ExcelCommon.OExcelBase.EXCellType.StateChange

                End Select

                MyCellRange.Value = MyPortTxt
                FormatId(MyCellRange, MyCellType, C.GetPortId())

                ' The leftmost and rightmost filled cells are tracked so that the message can be
                ' drawn between them.
                If MyColumn.GetColNum() > MaxCol Then
                    MaxCol = MyColumn.GetColNum()
                    MaxRange = MyCellRange
                End If

                If MyColumn.GetColNum() < MinCol Then
                    MinCol = MyColumn.GetColNum()
                    MinRange = MyCellRange
                    MinCell = C
                End If
            End If
        Next

        If MinRange IsNot Nothing Then
            FormatBorder(MinRange)
        End If

        If MaxRange IsNot Nothing Then
            FormatBorder(MaxRange)
        End If

        ' State-change rows get only the individual cell borders, with no connecting span or
        ' arrows.
        If CurrentRow.GetRowType() <> ExcelCommon.OExcelBase.ERowType.StateChange AndAlso MinRange IsNot Nothing And MaxRange IsNot Nothing Then

            Dim MyDiagRng As Microsoft.Office.Interop.Excel.Range
            MyDiagRng = WorkSht.Range(MinRange.Address() & ":" & MaxRange.Address())
            FormatBorder(MyDiagRng)

            ' Arrows are drawn only when at least one column lies between the outer cells. For
            ' example, a Send cell in column 7 and a receiver in column 11 fill columns 8 to 10
            ' yellow with "--->>>", and the outer cells read "A --->>>" and "--->>> B".
            If MinRange.Address() <> MaxRange.Address() And MinRange.Next.Address() <> MaxRange.Address() Then
                MyDiagRng = WorkSht.Range(MinRange.Next.Address() & ":" & MaxRange.Previous.Address())
                FormatBg(MyDiagRng, BgYellow)

                ' The arrow direction comes from the leftmost cell alone: Send points right, and
                ' any other direction points left.
                If MinCell.GetDirection() = OLogCell.EDirection.Send Then
                    MyDiagRng.Value = "--->>>"
                    MinRange.Value += " --->>>"
                    MaxRange.Value = "--->>> " + MaxRange.Value
                Else
                    MyDiagRng.Value = "<<<---"
                    MinRange.Value += " <<<---"
                    MaxRange.Value = "<<<--- " + MaxRange.Value
                End If

                ' Frames the whole entry, from the time column to the rightmost entity cell.
                MyDiagRng = WorkSht.Range(WorkSht.Cells(CurrRowNum, BaseColumn).Address() + ":" + MaxRange.Address())
                FormatBorder(MyDiagRng)
            End If

        End If

        ' Clears the per-row state so that the next OpenRow starts fresh; AutoFit then runs after
        ' every row.
        CurrentRow = Nothing

        OpenCells.Clear()
        CurrRowNum += 1

        FinalizeResult()

    End Sub
    ''' <summary>
    ''' The order of AddCell calls within a row does not matter, because CloseRow works out the
    ''' outer cells by column number.
    ''' </summary>
    Public Sub AddCell(ByVal C As OLogCell)

        OpenCells.Add(C)

    End Sub
#End Region

#Region "Private"
    Private Sub AddBasicColumns()

        Dim MyColumn As OLogColumn

        MyColumn = New OLogColumnTime()
        DoAddColumn(MyColumn)

        MyColumn = New OLogColumnLineType()
        DoAddColumn(MyColumn)

        MyColumn = New OLogColumnMessage()
        DoAddColumn(MyColumn)

        MyColumn = New OLogColumnParameters()
        DoAddColumn(MyColumn)

    End Sub

    ''' <summary>
    ''' Numbers columns consecutively from BaseColumn in the order they are added, then indexes
    ''' them.
    ''' </summary>
    Private Sub DoAddColumn(ByVal C As OLogColumn)

        C.SetColNum(Columns.Count() + BaseColumn)
        Columns.Add(C)
        AddIndexedColumns(C)

    End Sub

    ''' <summary>
    ''' Attaches a hidden comment encoding the cell type and id. Excel's AddComment fails on a cell
    ''' that already has a comment, so each cell can be tagged only once.
    ''' </summary>
    Private Sub FormatId(ByVal Rng As Microsoft.Office.Interop.Excel.Range,
                    ByVal CellType As ExcelCommon.OExcelBase.EXCellType, _
                    ByVal Id As String)

        Dim C As Microsoft.Office.Interop.Excel.Comment
        C = Rng.AddComment()
        C.Text(ExcelCommon.OExcelBase.EncodeCellComment(CellType, Id))
        C.Visible = False

    End Sub
    Private Sub FormatBg(ByVal Rng As Microsoft.Office.Interop.Excel.Range,
                    ByVal Color As Integer)

        Rng.Interior.ColorIndex = Color

    End Sub
    Private Sub FormatBorder(ByVal Rng As Microsoft.Office.Interop.Excel.Range)

        ' Draws a medium-weight border around the outer edge of the range, leaving inner cell
        ' borders unchanged.
        Rng.BorderAround(, Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium)

    End Sub
#End Region

#Region "Accessors"
    Public Function GetIsOpen() As Boolean
        Return IsOpen
    End Function

    Private Function GetIndexedColumns() As SortedList(Of String, OLogColumn)
        Return IndexedColumns
    End Function

    ''' <summary>
    ''' The SortedList indexer throws for a missing key; catching it turns that case into a Nothing
    ''' result.
    ''' </summary>
    Private Function GetIndexedColumns(ByVal P As String) As OLogColumn
        Dim V As OLogColumn = Nothing
        Try
            V = IndexedColumns(P)
        Catch
        End Try
        Return V
    End Function
    ''' <summary>
    ''' SortedList.Add throws on a key that is already present; AddColumn checks for the key before
    ''' adding, while SetIndexedColumns does not check.
    ''' </summary>
    Private Sub AddIndexedColumns(ByVal P As OLogColumn)
        If P IsNot Nothing Then
            IndexedColumns.Add(P.IndexKey(), P)
        End If
    End Sub
    Public Sub SetIndexedColumns(ByVal P As OLogColumn)
        AddIndexedColumns(P)
    End Sub

#End Region

#Region "Events"
    Public Sub EWorkbookBeforeClose(ByVal Wb As Microsoft.Office.Interop.Excel.Workbook, _
                                    ByRef Cancel As Boolean) _
                                Handles Excel.WorkbookBeforeClose
        ' Cancels every close request, so the user cannot close the log workbook from Excel while
        ' this object holds it.
        Cancel = True
    End Sub
#End Region

End Class
''' <summary>
''' Holds one entity's part in a log row: the column it belongs to, the port id for the hidden
''' comment, the port text shown, and the direction.
''' </summary>
Public Class OLogCell
    Public Enum EDirection
        Send
        Receive
        Internal
        None
    End Enum

    Private ColumnEntityId As String = ""
    Private PortId As String = ""
    Private PortText As String = ""
    Private Direction As EDirection

    Public Function GetColumnEntityId() As String
        Return ColumnEntityId
    End Function
    Public Sub SetColumnEntityId(ByVal P As String)
        ColumnEntityId = P
    End Sub

    Public Function GetPortId() As String
        Return PortId
    End Function
    Public Sub SetPortId(ByVal P As String)
        PortId = P
    End Sub

    Public Function GetPortText() As String
        Return PortText
    End Function
    Public Sub SetPortText(ByVal P As String)
        PortText = P
    End Sub

    Public Function GetDirection() As EDirection
        Return Direction
    End Function
    Public Sub SetDirection(ByVal P As EDirection)
        Direction = P
    End Sub

End Class
Public Class OLogColumn

    Private ColNum As Integer
    Private EntityId As String = ""
    Private EntityText As String = ""

    ''' <summary>
    ''' Columns without an entity id are keyed by their column number as text, so spacer and basic
    ''' columns get keys such as "6".
    ''' </summary>
    Public Function IndexKey() As String
        Dim Res As String = EntityId
        If Res = "" Then
            Res = ColNum.ToString
        End If
        Return Res
    End Function

    Public Overridable Function GetCellType() As ExcelCommon.OExcelBase.EXCellType
        ' Entity columns are tagged as instance headers, and columns without an entity id get
        ' None.
        Return IIf(EntityId IsNot Nothing AndAlso EntityId <> "", _
                            ExcelCommon.OExcelBase.EXCellType.InstanceHdr, _
                            ExcelCommon.OExcelBase.EXCellType.None)
    End Function

    Public Function GetColNum() As Integer
        Return ColNum
    End Function
    Public Sub SetColNum(ByVal P As Integer)
        ColNum = P
    End Sub

    Public Function GetEntityId() As String
        Return EntityId
    End Function
    Public Sub SetEntityId(ByVal P As String)
        EntityId = P
    End Sub

    Public Function GetEntityText() As String
        Return EntityText
    End Function
    Public Sub SetEntityText(ByVal P As String)
        EntityText = P
    End Sub

End Class
''' <summary>
''' Fixed header columns: each subclass sets its header text and the header cell type written by
''' Open.
''' </summary>
Public Class OLogColumnLineType
    Inherits OLogColumn

    Public Sub New()
        SetEntityText("Line Type")
    End Sub

    Public Overrides Function GetCellType() As ExcelCommon.OExcelBase.EXCellType
        Return ExcelCommon.OExcelBase.EXCellType.LineTypeHdr
    End Function

End Class
Public Class OLogColumnMessage
    Inherits OLogColumn

    Public Sub New()
        SetEntityText("Message")
    End Sub

    Public Overrides Function GetCellType() As ExcelCommon.OExcelBase.EXCellType
        Return ExcelCommon.OExcelBase.EXCellType.MessageHdr
    End Function

End Class
Public Class OLogColumnParameters
    Inherits OLogColumn

    Public Sub New()
        SetEntityText("Parameters")
    End Sub

    Public Overrides Function GetCellType() As ExcelCommon.OExcelBase.EXCellType
        Return ExcelCommon.OExcelBase.EXCellType.MessageParametersHdr
    End Function

End Class
Public Class OLogColumnTime
    Inherits OLogColumn

    Public Sub New()
        SetEntityText("Time")
    End Sub

    Public Overrides Function GetCellType() As ExcelCommon.OExcelBase.EXCellType
        Return ExcelCommon.OExcelBase.EXCellType.TimeHdr
    End Function

End Class
''' <summary>
''' Describes one log entry: entity, text, absolute time, row type and parameters, which OpenRow
''' writes into columns 2 to 5.
''' </summary>
Public Class OLogRow

    Private EntityId As String = ""
    Private Text As String = ""
    Private RowTime As TimeSpan = TimeSpan.Zero

    Private RowType As ExcelCommon.OExcelBase.ERowType = ExcelCommon.OExcelBase.ERowType.Other
    Private Params As Object

    Public Function FormatLineType() As String
        ' Gives the enum member's name, so a row of type StateChange shows "StateChange".
        Return [Enum].Format(GetType(ExcelCommon.OExcelBase.ERowType), RowType, "G")
    End Function

    Public Function GetParams() As Object
        ' Returns "" instead of Nothing, so encoding an entry with no params adds no "<Nothing>"
        ' text.
        Dim Res As Object = ""
        If Params IsNot Nothing Then
            Res = Params
        End If
        Return Res
    End Function

    Public Function GetEntityId() As String
        Return EntityId
    End Function
    Public Sub SetEntityId(ByVal P As String)
        EntityId = P
    End Sub

    Public Function GetText() As String
        Return Text
    End Function
    Public Sub SetText(ByVal P As String)
        Text = P
    End Sub

    Public Function GetRowTime() As TimeSpan
        Return RowTime
    End Function
    Public Sub SetRowTime(ByVal P As TimeSpan)
        RowTime = P
    End Sub

    Public Function GetRowType() As ExcelCommon.OExcelBase.ERowType
        Return RowType
    End Function
    Public Sub SetRowType(ByVal P As ExcelCommon.OExcelBase.ERowType)
        RowType = P
    End Sub

    Public Sub SetParams(ByVal P As Object)
        Params = P
    End Sub
End Class
End Namespace
