// Stand-in for the Excel object model (Microsoft.Office.Interop.Excel): Excel can't run here (no COM, no Office).
// A plain in-memory workbook that keeps the cell values, formulas and comments written to it; formatting is accepted
// and kept on the range it was set on. Only the members that the framework's logger calls.
using System;
using System.Collections.Generic;
using System.Reflection;

namespace Microsoft.Office.Interop.Excel
{
    public enum XlCommentDisplayMode { xlNoIndicator = 0, xlCommentIndicatorOnly = -1, xlCommentAndIndicator = 1 }
    public enum XlHAlign { xlHAlignCenter = -4108, xlHAlignLeft = -4131, xlHAlignRight = -4152 }
    public enum XlBorderWeight { xlHairline = 1, xlThin = 2, xlMedium = -4138, xlThick = 4 }

    public delegate void AppEvents_WorkbookBeforeCloseEventHandler(Workbook Wb, ref bool Cancel);

    public class Application
    {
        public bool Visible { get; set; }
        public XlCommentDisplayMode DisplayCommentIndicator { get; set; }
        public Workbooks Workbooks { get; } = new Workbooks();
        public Window ActiveWindow { get; } = new Window();
        // Excel raises it when its user closes a workbook; nobody can close this one.
        public event AppEvents_WorkbookBeforeCloseEventHandler WorkbookBeforeClose;
    }

    public class Window
    {
        public bool FreezePanes { get; set; }
    }

    public class Workbooks
    {
        internal readonly List<Workbook> Items = new List<Workbook>();

        public Workbook Add(object Template = null)
        {
            var Wb = new Workbook();
            Items.Add(Wb);
            return Wb;
        }
    }

    public class Workbook
    {
        public Sheets Worksheets { get; } = new Sheets();

        internal Workbook()
        {
            Worksheets.Items.Add(new Worksheet());
        }
    }

    public class Sheets
    {
        internal readonly List<Worksheet> Items = new List<Worksheet>();

        // 1-based, as in Excel.
        public object this[object Index] { get { return Items[Convert.ToInt32(Index) - 1]; } }
    }

    internal class CellData
    {
        public object Value;
        public string Formula;
        public Comment Comment;
    }

    public class Worksheet
    {
        internal readonly Dictionary<long, CellData> Data = new Dictionary<long, CellData>();
        public const int MaxRows = 1048576;
        public const int MaxColumns = 16384;

        internal CellData Cell(int Row, int Col, bool Create)
        {
            CellData D;
            long Key = (long)Row * (MaxColumns + 1) + Col;
            if (!Data.TryGetValue(Key, out D) && Create)
            {
                D = new CellData();
                Data.Add(Key, D);
            }
            return D;
        }

        public Range Cells { get { return new Range(this, 1, 1, MaxRows, MaxColumns, false); } }
        public Range Columns { get { return new Range(this, 1, 1, MaxRows, MaxColumns, true); } }

        // An address such as "B3", "$B$3" or "$B$3:$D$3".
        public Range Range(object Cell1, object Cell2 = null)
        {
            string A = Convert.ToString(Cell1);
            if (Cell2 != null && !(Cell2 is Missing))
                A = A + ":" + Convert.ToString(Cell2);
            string[] Parts = A.Split(':');
            int R1, C1, R2, C2;
            ParseAddress(Parts[0], out R1, out C1);
            if (Parts.Length > 1)
                ParseAddress(Parts[1], out R2, out C2);
            else
            {
                R2 = R1;
                C2 = C1;
            }
            return new Range(this, Math.Min(R1, R2), Math.Min(C1, C2), Math.Max(R1, R2), Math.Max(C1, C2), false);
        }

        private static void ParseAddress(string A, out int Row, out int Col)
        {
            Row = 0;
            Col = 0;
            foreach (char Ch in A.Replace("$", "").ToUpperInvariant())
            {
                if (Ch >= 'A' && Ch <= 'Z')
                    Col = Col * 26 + (Ch - 'A' + 1);
                else if (Ch >= '0' && Ch <= '9')
                    Row = Row * 10 + (Ch - '0');
                else
                    throw new ArgumentException("Not a cell address: " + A);
            }
            if (Row == 0 || Col == 0)
                throw new ArgumentException("Not a cell address: " + A);
        }

        internal static string ColumnName(int Col)
        {
            string S = "";
            while (Col > 0)
            {
                int M = (Col - 1) % 26;
                S = (char)('A' + M) + S;
                Col = (Col - 1) / 26;
            }
            return S;
        }
    }

    public class Font
    {
        public object Bold { get; set; }
    }

    public class Interior
    {
        public object ColorIndex { get; set; }
    }

    public class Style
    {
        public Interior Interior { get; } = new Interior();
    }

    public class Comment
    {
        private string TheText = "";
        public bool Visible { get; set; } = true;

        // With a text: replaces the comment's text. Always returns the text.
        public string Text(object Text = null, object Start = null, object Overwrite = null)
        {
            if (Text != null && !(Text is Missing))
                TheText = Convert.ToString(Text);
            return TheText;
        }
    }

    // A block of cells from (Row1, Col1) to (Row2, Col2), 1-based. A range of whole columns is indexed by column.
    public class Range
    {
        private readonly Worksheet Sheet;
        private readonly int Row1, Col1, Row2, Col2;
        private readonly bool ByColumn;

        public Font Font { get; } = new Font();
        public Interior Interior { get; } = new Interior();
        public Style Style { get; } = new Style();
        public object HorizontalAlignment { get; set; }
        public object NumberFormat { get; set; }

        internal Range(Worksheet PSheet, int R1, int C1, int R2, int C2, bool PByColumn)
        {
            Sheet = PSheet;
            Row1 = R1;
            Col1 = C1;
            Row2 = R2;
            Col2 = C2;
            ByColumn = PByColumn;
        }

        public Range this[object RowIndex, object ColumnIndex = null]
        {
            get
            {
                if (ByColumn)
                {
                    int C = Col1 + Convert.ToInt32(RowIndex) - 1;
                    return new Range(Sheet, Row1, C, Row2, C, false);
                }
                int R = Row1 + Convert.ToInt32(RowIndex) - 1;
                int Cl = Col1 + Convert.ToInt32(ColumnIndex) - 1;
                return new Range(Sheet, R, Cl, R, Cl, false);
            }
        }

        private IEnumerable<CellData> EachCell(bool Create)
        {
            for (int R = Row1; R <= Row2; R++)
                for (int C = Col1; C <= Col2; C++)
                    yield return Sheet.Cell(R, C, Create);
        }

        // Reading gives the top left cell's value; writing fills every cell of the range.
        public object Value
        {
            get
            {
                CellData D = Sheet.Cell(Row1, Col1, false);
                return D == null ? null : D.Value;
            }
            set
            {
                foreach (CellData D in EachCell(true))
                {
                    D.Value = value;
                    D.Formula = null;
                }
            }
        }

        /// <summary>
        /// Setting a formula computes nothing here, so Value keeps its old content, whereas Excel
        /// evaluates the formula into the cell's value.
        /// </summary>
        public object Formula
        {
            get
            {
                CellData D = Sheet.Cell(Row1, Col1, false);
                if (D == null)
                    return "";
                return D.Formula ?? Convert.ToString(D.Value);
            }
            set
            {
                foreach (CellData D in EachCell(true))
                    D.Formula = Convert.ToString(value);
            }
        }

        public Comment Comment
        {
            get
            {
                CellData D = Sheet.Cell(Row1, Col1, false);
                return D == null ? null : D.Comment;
            }
        }

        // As in Excel, a cell that already has a comment can't get another.
        public Comment AddComment(object Text = null)
        {
            CellData D = Sheet.Cell(Row1, Col1, true);
            if (D.Comment != null)
                throw new InvalidOperationException("The cell already has a comment.");
            D.Comment = new Comment();
            D.Comment.Text(Text);
            return D.Comment;
        }

        /// <summary>
        /// Both flags are ignored, so the address always comes out in the $B$3 form, while Excel
        /// leaves out the $ for a flag that is false.
        /// </summary>
        public string Address(object RowAbsolute = null, object ColumnAbsolute = null)
        {
            string A = "$" + Worksheet.ColumnName(Col1) + "$" + Row1;
            if (Row2 != Row1 || Col2 != Col1)
                A += ":$" + Worksheet.ColumnName(Col2) + "$" + Row2;
            return A;
        }

        public Range Next { get { return new Range(Sheet, Row1, Col1 + 1, Row1, Col1 + 1, false); } }
        public Range Previous { get { return new Range(Sheet, Row1, Col1 - 1, Row1, Col1 - 1, false); } }

        /// <summary>
        /// Nothing is selected in this stub; it only returns true, whereas Excel makes the range
        /// the active selection.
        /// </summary>
        public object Select()
        {
            return true;
        }

        public object Show()
        {
            return true;
        }

        /// <summary>
        /// No column width changes here, unlike Excel, which resizes the columns to fit their
        /// contents.
        /// </summary>
        public object AutoFit()
        {
            return true;
        }

        /// <summary>
        /// All arguments are ignored and no border is kept, whereas Excel draws a border around the
        /// range.
        /// </summary>
        public object BorderAround(object LineStyle = null, XlBorderWeight Weight = XlBorderWeight.xlThin, object ColorIndex = null, object Color = null)
        {
            return true;
        }
    }
}
