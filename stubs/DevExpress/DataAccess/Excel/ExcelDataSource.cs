using System;
using System.Collections;
using System.ComponentModel;
using System.IO;
using System.Linq;
using DevExpress.DataAccess.Native.Excel;
using DevExpress.Spreadsheet;

namespace DevExpress.DataAccess.Excel
{
    // Reads one worksheet of an xlsx or CSV file (FileName or Stream) into a DataView of rows; the first
    // row gives the column names.
    public class ExcelDataSource : Component, IListSource
    {
        DataView view;
        public ExcelDataSource() { }
        public ExcelDataSource(IContainer container) { container?.Add(this); }
        public string Name { get; set; }
        public string FileName { get; set; }
        public Stream Stream { get; set; }
        public ExcelDocumentFormat StreamDocumentFormat { get; set; } = ExcelDocumentFormat.Xlsx;
        public ExcelSourceOptions SourceOptions { get; set; } = new ExcelSourceOptions();

        public void Fill()
        {
            var book = new Workbook();
            if (Stream != null) book.LoadDocument(Stream, Format(StreamDocumentFormat));
            else book.LoadDocument(FileName);
            // Only WorksheetName is read from these options; CellRange, SkipHiddenRows and
            // SkipHiddenColumns are ignored in this stub, unlike DevExpress, which limits the
            // import to that range and leaves out hidden rows and columns.
            var name = SourceOptions?.ImportSettings?.WorksheetName;
            var sheet = string.IsNullOrEmpty(name) ? book.Worksheets[0] : book.Worksheets[name] ?? throw new ArgumentException("Worksheet not found: " + name);
            bool header = SourceOptions?.UseFirstRowAsHeader ?? true;
            int cols = sheet.ColumnCount;
            var names = Enumerable.Range(0, cols).Select(c => header ? Convert.ToString(sheet.GetValue(0, c)) : "Column" + (c + 1)).ToArray();
            var rows = Enumerable.Range(header ? 1 : 0, Math.Max(0, sheet.RowCount - (header ? 1 : 0)))
                .Select(r => Enumerable.Range(0, cols).Select(c => sheet.GetValue(r, c)).ToArray())
                .Where(r => !(SourceOptions?.SkipEmptyRows ?? true) || r.Any(v => v != null && !(v is string s && s == "")))
                .ToList();
            view = new DataView(names, rows);
        }

        static DocumentFormat Format(ExcelDocumentFormat f) => f == ExcelDocumentFormat.Csv ? DocumentFormat.Csv : f == ExcelDocumentFormat.Xls ? DocumentFormat.Xls : DocumentFormat.Xlsx;

        bool IListSource.ContainsListCollection => false;
        IList IListSource.GetList() { if (view == null) Fill(); return view; }
    }
}
