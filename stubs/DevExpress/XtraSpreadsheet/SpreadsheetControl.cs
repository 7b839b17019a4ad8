/*
 * Lists the active worksheet's cells in a WinForms DataGridView of at least 10 columns and 30
 * rows, and writes grid edits back into that sheet; the DevExpress control instead draws the
 * workbook itself, with its own grid and sheet tabs.
 */
using System;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Spreadsheet;
using DevExpress.XtraExport;

namespace DevExpress.XtraSpreadsheet
{
    // Shows the first worksheet of its workbook in a grid; edits go back into the cells.
    public class SpreadsheetControl : UserControl
    {
        readonly DataGridView grid = new DataGridView { Dock = DockStyle.Fill, AllowUserToAddRows = false, RowHeadersWidth = 50 };
        readonly Workbook workbook = new Workbook();
        bool filling;

        public SpreadsheetControl()
        {
            Controls.Add(grid);
            workbook.DocumentLoaded += (s, e) => Fill();
            grid.CellValueChanged += (s, e) => { if (!filling && e.RowIndex >= 0) ActiveWorksheet.SetValue(e.RowIndex, e.ColumnIndex, grid[e.ColumnIndex, e.RowIndex].Value); };
            Fill();
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public IWorkbook Document => workbook;
        public Worksheet ActiveWorksheet => workbook.Worksheets.ActiveWorksheet;
        public object MenuManager { get; set; }

        public void CreateNewDocument() { workbook.CreateNewDocument(); Fill(); }
        public void LoadDocument(string fileName) => workbook.LoadDocument(fileName);
        public void LoadDocument(Stream stream, DocumentFormat format) => workbook.LoadDocument(stream, format);
        public void LoadDocument(byte[] bytes) => workbook.LoadDocument(bytes);
        public void SaveDocument(string fileName, DocumentFormat format) => workbook.SaveDocument(fileName, format);
        public void SaveDocument(Stream stream, DocumentFormat format) => workbook.SaveDocument(stream, format);

        void Fill()
        {
            filling = true;
            var sheet = ActiveWorksheet;
            int cols = Math.Max(sheet?.ColumnCount ?? 0, 10), rows = Math.Max(sheet?.RowCount ?? 0, 30);
            grid.Columns.Clear();
            for (int c = 0; c < cols; c++) grid.Columns.Add(XlsxPackage.ColumnName(c), XlsxPackage.ColumnName(c));
            grid.Rows.Clear();
            if (rows > 0) grid.Rows.Add(rows);
            for (int r = 0; r < rows; r++)
            {
                grid.Rows[r].HeaderCell.Value = (r + 1).ToString();
                for (int c = 0; c < cols; c++) grid[c, r].Value = sheet?.GetValue(r, c);
            }
            filling = false;
        }
    }
}
