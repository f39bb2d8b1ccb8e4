// Stand-in for Microsoft Excel's COM automation (Microsoft.Office.Interop.Excel): there is no Excel here.
// CreateObject("Excel.Application") finds Application by its ProgId. The workbooks keep the cells the
// program writes; when the program shows Excel (Visible = True) each open workbook is saved as an .xlsx
// through ClosedXML in OfficeFiles.Folder, so an export can be read back. Workbooks.Open reads an .xlsx.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using ClosedXML.Excel;

namespace Microsoft.Office.Interop
{
    /// <summary>Where the Office stand-ins save what the program shows (setting OFFICE_FILES_DIR, else the temp folder).</summary>
    public static class OfficeFiles
    {
        public static string Folder { get; set; } =
            Environment.GetEnvironmentVariable("OFFICE_FILES_DIR") ?? Path.GetTempPath();
        internal static int Counter;
    }
}

namespace Microsoft.Office.Interop.Excel
{
    [ComVisible(true), ProgId("Excel.Application")]
    public class Application
    {
        private bool visible;
        public Workbooks Workbooks { get; } = new Workbooks();
        public bool Visible
        {
            get { return visible; }
            set { visible = value; if (value) foreach (var wb in Workbooks.Items) wb.SaveCopy(); }
        }
    }

    public class Workbooks
    {
        internal readonly List<Workbook> Items = new List<Workbook>();
        public int Count => Items.Count;
        public Workbook this[object index] => Items[Convert.ToInt32(index) - 1];
        public Workbook Add(object Template = null)
        {
            var wb = new Workbook(this, "Book" + ++OfficeFiles.Counter);
            Items.Add(wb);
            return wb;
        }

        /// <summary>Opens an .xlsx file: its sheets and the values of their cells.</summary>
        public Workbook Open(string Filename, object UpdateLinks = null, object ReadOnly = null)
        {
            var wb = new Workbook(this, Path.GetFileNameWithoutExtension(Filename));
            wb.Sheets.Items.Clear();
            using (var book = new XLWorkbook(Filename))
            {
                foreach (var sheet in book.Worksheets)
                {
                    var ws = new Worksheet(wb.Sheets) { Name = sheet.Name };
                    foreach (var cell in sheet.CellsUsed())
                    {
                        var v = cell.Value;
                        ws.Values[Tuple.Create(cell.Address.RowNumber, cell.Address.ColumnNumber)] =
                            v.IsNumber ? v.GetNumber() : v.IsBoolean ? v.GetBoolean() : v.IsDateTime ? v.GetDateTime() : (object)v.ToString();
                    }
                    wb.Sheets.Items.Add(ws);
                }
            }
            Items.Add(wb);
            return wb;
        }
    }

    public class Workbook
    {
        private readonly Workbooks owner;
        internal Workbook(Workbooks owner, string name)
        {
            this.owner = owner;
            Name = name;
            Sheets = new Sheets();
            Sheets.Add();
        }
        public string Name { get; }
        /// <summary>The .xlsx file of the last save; empty before.</summary>
        public string FullName { get; private set; } = "";
        public Sheets Sheets { get; }
        public Sheets Worksheets => Sheets;

        public void Close(object SaveChanges = null, object Filename = null, object RouteWorkbook = null)
        {
            if (SaveChanges is bool save && save) SaveCopy();
            owner.Items.Remove(this);
        }

        internal void SaveCopy()
        {
            using (var book = new XLWorkbook())
            {
                foreach (var ws in Sheets.Items)
                {
                    var sheet = book.AddWorksheet(ws.Name);
                    foreach (var cell in ws.Values)
                        sheet.Cell(cell.Key.Item1, cell.Key.Item2).Value = XLCellValue.FromObject(cell.Value);
                }
                FullName = Path.Combine(OfficeFiles.Folder, Name + ".xlsx");
                book.SaveAs(FullName);
            }
        }
    }

    public class Sheets
    {
        internal readonly List<Worksheet> Items = new List<Worksheet>();
        internal int Created;
        public int Count => Items.Count;

        /// <summary>A 1-based index or a sheet name.</summary>
        public object this[object index] =>
            index is string name ? Items.First(s => s.Name == name) : Items[Convert.ToInt32(index) - 1];

        public object Add(object Before = null, object After = null, object Count = null, object Type = null)
        {
            var ws = new Worksheet(this);
            // Count and Type are ignored, so each call adds one sheet. With neither Before nor
            // After set, the sheet goes first, whereas Excel puts it before the active sheet.
            int at = Before is Worksheet b ? Items.IndexOf(b) : After is Worksheet a ? Items.IndexOf(a) + 1 : 0;
            Items.Insert(at, ws);
            return ws;
        }
    }

    public class Worksheet
    {
        private readonly Sheets owner;
        internal readonly SortedDictionary<Tuple<int, int>, object> Values = new SortedDictionary<Tuple<int, int>, object>();
        internal Worksheet(Sheets owner)
        {
            this.owner = owner;
            Name = "Sheet" + ++owner.Created;
        }
        public string Name { get; set; }
        public Range Cells => new Range(this, 1, 1);
        /// <summary>
        /// The sheet is removed at once, even when it is the only sheet, without the confirmation
        /// prompt Excel shows and without Excel's refusal to delete the last visible sheet.
        /// </summary>
        public void Delete() => owner.Items.Remove(this);
    }

    /// <summary>One cell; Cells(row, column) gives the cell at that place.</summary>
    public class Range
    {
        private readonly Worksheet sheet;
        private readonly int row, column;
        internal Range(Worksheet sheet, int row, int column)
        {
            this.sheet = sheet;
            this.row = row;
            this.column = column;
        }
        public Range this[object RowIndex, object ColumnIndex] =>
            new Range(sheet, row - 1 + Convert.ToInt32(RowIndex), column - 1 + Convert.ToInt32(ColumnIndex));
        public object Value
        {
            get { object v; return sheet.Values.TryGetValue(Tuple.Create(row, column), out v) ? v : null; }
            set { sheet.Values[Tuple.Create(row, column)] = value; }
        }
    }
}
