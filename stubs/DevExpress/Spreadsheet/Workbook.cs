using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using DevExpress.XtraExport;

namespace DevExpress.Spreadsheet
{
    // A workbook of worksheets holding cell values; loads and saves xlsx (values only) and CSV/text.
    public class Workbook : IWorkbook
    {
        public Workbook() { CreateNewDocument(); }
        public WorksheetCollection Worksheets { get; } = new WorksheetCollection();
        public event EventHandler DocumentLoaded;

        public void CreateNewDocument() { Worksheets.Clear(); Worksheets.Add("Sheet1"); }

        public void LoadDocument(byte[] bytes) => LoadDocument(bytes, DocumentFormat.Undefined);
        public void LoadDocument(byte[] bytes, DocumentFormat format) => LoadDocument(new MemoryStream(bytes), format);
        public void LoadDocument(string fileName) { using (var f = File.OpenRead(fileName)) LoadDocument(f, FormatOf(fileName)); }
        public void LoadDocument(Stream stream, DocumentFormat format)
        {
            var ms = new MemoryStream(); stream.CopyTo(ms); ms.Position = 0;
            bool zip = ms.Length > 1 && ms.GetBuffer()[0] == 'P' && ms.GetBuffer()[1] == 'K';
            Worksheets.Clear();
            if (format == DocumentFormat.Xlsx || format == DocumentFormat.Xlsm || (format == DocumentFormat.Undefined && zip))
                foreach (var sheet in XlsxPackage.Read(ms))
                {
                    var ws = Worksheets.Add(sheet.Key);
                    for (int r = 0; r < sheet.Value.Count; r++) for (int c = 0; c < sheet.Value[r].Count; c++) if (sheet.Value[r][c] != null) ws.SetValue(r, c, sheet.Value[r][c]);
                }
            else if (format == DocumentFormat.Xls) throw new NotSupportedException("The spreadsheet stand-in reads xlsx and CSV only, not the binary xls format");
            else
            {
                var ws = Worksheets.Add("Sheet1");
                var lines = new StreamReader(ms, Encoding.UTF8, true).ReadToEnd().Replace("\r\n", "\n").Split('\n');
                char sep = format == DocumentFormat.Text ? '\t' : lines[0].Contains(';') ? ';' : ',';
                for (int r = 0; r < lines.Length; r++)
                {
                    if (r == lines.Length - 1 && lines[r] == "") break;
                    var cells = Csv.Split(lines[r], sep);
                    for (int c = 0; c < cells.Count; c++) ws.SetValue(r, c, cells[c]);
                }
            }
            DocumentLoaded?.Invoke(this, EventArgs.Empty);
        }

        public void SaveDocument(string fileName, DocumentFormat format) { using (var f = File.Create(fileName)) SaveDocument(f, format); }
        public byte[] SaveDocument(DocumentFormat format) { var ms = new MemoryStream(); SaveDocument(ms, format); return ms.ToArray(); }
        public void SaveDocument(Stream stream, DocumentFormat format)
        {
            if (format == DocumentFormat.Xlsx || format == DocumentFormat.Xlsm || format == DocumentFormat.Undefined)
            {
                XlsxPackage.Write(stream, Worksheets.Select(s => new KeyValuePair<string, IList<object[]>>(s.Name, s.Rows.Select(r => r.ToArray()).ToList())).ToList());
                return;
            }
            if (format == DocumentFormat.Xls) throw new NotSupportedException("The spreadsheet stand-in writes xlsx and CSV only, not the binary xls format");
            var sep = format == DocumentFormat.Text ? "\t" : ";";
            var sheet = Worksheets[0];
            var text = string.Join("\r\n", sheet.Rows.Select(r => string.Join(sep, r.Select(v => Csv.Quote(Convert.ToString(v, CultureInfo.CurrentCulture), sep)))));
            var bytes = new UTF8Encoding(false).GetBytes(text);
            stream.Write(bytes, 0, bytes.Length);
        }

        static DocumentFormat FormatOf(string fileName)
        {
            switch (Path.GetExtension(fileName).ToLowerInvariant())
            {
                case ".xlsx": return DocumentFormat.Xlsx;
                case ".xlsm": return DocumentFormat.Xlsm;
                case ".xls": return DocumentFormat.Xls;
                case ".csv": return DocumentFormat.Csv;
                case ".txt": return DocumentFormat.Text;
                default: return DocumentFormat.Undefined;
            }
        }

        public void Dispose() { }
    }
}
