// Stands in for the Excel interop types (Microsoft.Office.Interop.Excel) as Documentos.IsencaoRetencaoExcel.vb drives Excel:
// New Application, Workbooks.Add, Sheets("Folha1"), Visible = True, Cells(r, c).Value, Range("A1:B1")
// .MergeCells / .Font.Bold / .HorizontalAlignment, ActiveCell.Worksheet.Cells(r, c).AutoFormat(...).
// There is no Excel here: the workbook is a real .xlsx written with ClosedXML. While the application is
// Visible, the workbook is saved to a temporary file shortly after the last change and opened once with
// the default program (a failure to open is ignored).
using System;
using System.Diagnostics;
using System.IO;
using ClosedXML.Excel;

namespace Microsoft.Office.Interop.Excel
{
    public enum XlVAlign { xlVAlignCenter }
    public enum XlRangeAutoFormat { xlRangeAutoFormatList3 }

    public class Application
    {
        private bool visible, opened;
        private System.Windows.Forms.Timer saveTimer;
        internal Workbook ActiveWorkbook;

        public Application() { Workbooks = new Workbooks(this); }

        public Workbooks Workbooks { get; private set; }

        /// <summary>The sheets of the active workbook (the one the last Workbooks.Add made).</summary>
        public Sheets Sheets { get { return ActiveWorkbook == null ? null : ActiveWorkbook.Sheets; } }

        public Range ActiveCell { get { return ActiveWorkbook == null ? null : ActiveWorkbook.Sheets[1].Cells[1, 1]; } }

        public bool Visible
        {
            get { return visible; }
            set { visible = value; if (value) Changed(); }
        }

        /// <summary>The file the visible workbook was last saved to.</summary>
        public string FileName { get; private set; }

        internal void Changed()
        {
            if (!visible || ActiveWorkbook == null) return;
            if (saveTimer == null)
            {
                saveTimer = new System.Windows.Forms.Timer { Interval = 500 };
                saveTimer.Tick += delegate { saveTimer.Stop(); Save(); };
            }
            saveTimer.Stop();
            saveTimer.Start();
        }

        /// <summary>Writes the active workbook and opens it with the default program the first time.</summary>
        public void Save()
        {
            if (ActiveWorkbook == null) return;
            if (FileName == null) FileName = Path.Combine(Path.GetTempPath(), "Livro_" + DateTime.Now.ToString("yyyyMMdd_HHmmss_fff") + ".xlsx");
            ActiveWorkbook.Book.SaveAs(FileName);
            if (opened) return;
            opened = true;
            try { Process.Start(new ProcessStartInfo(FileName) { UseShellExecute = true }); }
            catch (Exception) { }
        }
    }

    public class Workbooks
    {
        private readonly Application app;
        internal Workbooks(Application app) { this.app = app; }

        /// <summary>A new workbook with one empty sheet named "Folha1", made the active one.</summary>
        public Workbook Add(object Template = null)
        {
            app.ActiveWorkbook = new Workbook(app);
            app.Changed();
            return app.ActiveWorkbook;
        }
    }

    public class Workbook
    {
        internal readonly XLWorkbook Book = new XLWorkbook();
        internal Workbook(Application app)
        {
            Sheets = new Sheets(app, this);
            Book.Worksheets.Add("Folha1");
        }
        public Sheets Sheets { get; private set; }
    }

    public class Sheets
    {
        private readonly Application app;
        private readonly Workbook book;
        internal Sheets(Application app, Workbook book) { this.app = app; this.book = book; }

        /// <summary>A sheet by name or by its 1-based position.</summary>
        public Worksheet this[object Index]
        {
            get
            {
                IXLWorksheet ws;
                if (Index is string) { if (!book.Book.Worksheets.TryGetWorksheet((string)Index, out ws)) throw new ArgumentException("Sheet not found: " + Index); }
                else ws = book.Book.Worksheet(Convert.ToInt32(Index));
                return new Worksheet(app, ws);
            }
        }
    }

    public class Worksheet
    {
        private readonly Application app;
        internal readonly IXLWorksheet Sheet;
        internal Worksheet(Application app, IXLWorksheet sheet) { this.app = app; Sheet = sheet; }

        /// <summary>All cells of the sheet; Cells(row, column) is one of them.</summary>
        public Range Cells { get { return new Range(app, this, Sheet.Range(1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber)); } }

        public Range Range(object Cell1, object Cell2 = null)
        {
            string address = Cell2 == null ? Convert.ToString(Cell1) : Convert.ToString(Cell1) + ":" + Convert.ToString(Cell2);
            return new Range(app, this, Sheet.Range(address));
        }
    }

    public class Font
    {
        private readonly Range owner;
        internal Font(Range owner) { this.owner = owner; }
        public object Bold
        {
            get { return owner.Cells.Style.Font.Bold; }
            set { owner.Cells.Style.Font.Bold = Convert.ToBoolean(value); owner.Changed(); }
        }
    }

    public class Range
    {
        private readonly Application app;
        internal readonly IXLRange Cells;
        internal Range(Application app, Worksheet sheet, IXLRange cells) { this.app = app; Worksheet = sheet; Cells = cells; }

        internal void Changed() { app.Changed(); }

        public Worksheet Worksheet { get; private set; }

        /// <summary>The cell at row and column (1-based), counted from this range's first cell.</summary>
        public Range this[object RowIndex, object ColumnIndex = null]
        {
            get
            {
                var cell = Cells.Cell(Convert.ToInt32(RowIndex), ColumnIndex == null ? 1 : Convert.ToInt32(ColumnIndex));
                return new Range(app, Worksheet, cell.AsRange());
            }
        }

        public object Value
        {
            get { return Cells.FirstCell().Value.ToString(); }
            set
            {
                foreach (var cell in Cells.Cells())
                {
                    if (value == null) cell.Value = Blank.Value;
                    else if (value is string) cell.Value = (string)value;
                    else if (value is DateTime) cell.Value = (DateTime)value;
                    else if (value is bool) cell.Value = (bool)value;
                    else if (value is IConvertible) cell.Value = Convert.ToDouble(value);
                    else cell.Value = value.ToString();
                }
                Changed();
            }
        }

        public object MergeCells
        {
            get { return Cells.IsMerged(); }
            set { if (Convert.ToBoolean(value)) Cells.Merge(); else Cells.Unmerge(); Changed(); }
        }

        public Font Font { get { return new Font(this); } }

        public object HorizontalAlignment
        {
            get { return Cells.Style.Alignment.Horizontal; }
            set
            {
                string name = value == null ? "" : value.ToString();
                Cells.Style.Alignment.Horizontal = name.EndsWith("Center") ? XLAlignmentHorizontalValues.Center : XLAlignmentHorizontalValues.General;
                Changed();
            }
        }

        /// <summary>Formats the table around this cell (the filled block to its right and below) as a list:
        /// a bold header row with a border and banded rows.</summary>
        public object AutoFormat(XlRangeAutoFormat Format)
        {
            var first = Cells.FirstCell();
            var ws = first.Worksheet;
            int row = first.Address.RowNumber, col = first.Address.ColumnNumber, lastCol = col, lastRow = row;
            while (!ws.Cell(row, lastCol + 1).IsEmpty()) lastCol++;
            while (!ws.Range(lastRow + 1, col, lastRow + 1, lastCol).IsEmpty()) lastRow++;
            var header = ws.Range(row, col, row, lastCol);
            header.Style.Font.Bold = true;
            header.Style.Border.BottomBorder = XLBorderStyleValues.Medium;
            for (int r = row + 1; r <= lastRow; r += 2)
                ws.Range(r, col, r, lastCol).Style.Fill.BackgroundColor = XLColor.FromArgb(0xDD, 0xEB, 0xF7);
            ws.Columns(col, lastCol).AdjustToContents();
            Changed();
            return true;
        }
    }
}
