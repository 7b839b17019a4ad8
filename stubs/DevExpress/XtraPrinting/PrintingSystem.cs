using System;
using System.Collections.Generic;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.IO;
using System.Linq;

namespace DevExpress.XtraPrinting
{
    // Holds a created document as pages of rows of cell texts; exports and prints them plainly.
    public class PrintingSystem : IDisposable
    {
        public List<List<string[]>> Pages { get; } = new List<List<string[]>>();
        public ExportOptions ExportOptions { get; } = new ExportOptions();
        public event EventHandler StartPrint;
        public event EventHandler EndPrint;
        public event EventHandler DocumentChanged;

        public int PageCount => Pages.Count;
        // Vertical positions where a link's document starts a new page.
        public List<float> PageBreaks { get; } = new List<float>();
        public void InsertPageBreak(float position) => PageBreaks.Add(position);
        public string Text => PlainDocumentWriter.ToText(Pages);

        public void SetDocument(IEnumerable<List<string[]>> pages)
        {
            Pages.Clear(); Pages.AddRange(pages);
            DocumentChanged?.Invoke(this, EventArgs.Empty);
        }

        public void ExportToPdf(Stream stream) => PlainDocumentWriter.WritePdf(stream, Pages);
        public void ExportToPdf(string path) => PlainDocumentWriter.ToFile(path, ExportToPdf);
        public void ExportToHtml(Stream stream) => PlainDocumentWriter.WriteHtml(stream, Pages);
        public void ExportToHtml(string path) => PlainDocumentWriter.ToFile(path, ExportToHtml);
        public void ExportToXlsx(Stream stream) => PlainDocumentWriter.WriteXlsx(stream, Pages);
        public void ExportToXlsx(string path) => PlainDocumentWriter.ToFile(path, ExportToXlsx);
        /// <summary>
        /// Writes tab-separated text instead of the binary Excel workbook that the real XLS export
        /// produces.
        /// </summary>
        public void ExportToXls(Stream stream) => PlainDocumentWriter.WriteCsv(stream, Pages, "\t");
        public void ExportToXls(string path) => PlainDocumentWriter.ToFile(path, ExportToXls);
        public void ExportToCsv(Stream stream) => PlainDocumentWriter.WriteCsv(stream, Pages, ";");
        public void ExportToCsv(string path) => PlainDocumentWriter.ToFile(path, ExportToCsv);
        public void ExportToText(Stream stream) => PlainDocumentWriter.WriteText(stream, Pages);
        public void ExportToImage(Stream stream) => PlainDocumentWriter.WriteImage(stream, Pages, ImageFormat.Png);
        public void ExportToImage(Stream stream, ImageFormat format) => PlainDocumentWriter.WriteImage(stream, Pages, format);
        public void ExportToImage(string path) => PlainDocumentWriter.ToFile(path, ExportToImage);

        // Prints the document's lines on the default printer.
        public void Print() => Print(null);
        public void Print(string printerName)
        {
            StartPrint?.Invoke(this, EventArgs.Empty);
            // Each row prints as one line of its non-empty cells joined by two spaces, and each
            // stored page prints as one printed page. The real system prints laid-out bricks
            // instead.
            var lines = Pages.Select(p => p.Select(r => string.Join("  ", r.Where(c => !string.IsNullOrEmpty(c)))).ToList()).ToList();
            using (var doc = new PrintDocument())
            using (var font = new System.Drawing.Font("Arial", 9f))
            {
                if (!string.IsNullOrEmpty(printerName)) doc.PrinterSettings.PrinterName = printerName;
                int page = 0;
                doc.PrintPage += (s, e) =>
                {
                    float y = e.MarginBounds.Top;
                    if (page < lines.Count) foreach (var l in lines[page]) { e.Graphics.DrawString(l, font, System.Drawing.Brushes.Black, e.MarginBounds.Left, y); y += font.GetHeight(e.Graphics); }
                    e.HasMorePages = ++page < lines.Count;
                };
                doc.Print();
            }
            EndPrint?.Invoke(this, EventArgs.Empty);
        }

        public void Dispose() { Pages.Clear(); }
    }
}
