using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;

namespace DevExpress.XtraPrinting
{
    // Writes a document made of pages of rows of cell texts, with no layout engine:
    // PDF (one text line per row), HTML (a table per page), xlsx, CSV, plain text and PNG.
    public static class PlainDocumentWriter
    {
        static readonly Encoding Ansi = Encoding.GetEncoding(1252);

        static string Line(string[] row) => string.Join("  ", row.Where(c => !string.IsNullOrEmpty(c)));

        public static void WritePdf(Stream stream, IList<List<string[]>> pages)
        {
            if (pages.Count == 0) pages = new List<List<string[]>> { new List<string[]>() };
            var objects = new List<string> { "<< /Type /Catalog /Pages 2 0 R >>", null, "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>" };
            var kids = new List<string>();
            // a page of the document longer than a sheet continues on the next sheet (70 lines each)
            var sheets = pages.SelectMany(p =>
            {
                var lines = p.SelectMany(r => Line(r).Split('\n')).ToList();
                return Enumerable.Range(0, Math.Max(1, (lines.Count + 69) / 70)).Select(i => lines.Skip(i * 70).Take(70).ToList());
            });
            foreach (var sheet in sheets)
            {
                var content = new StringBuilder("BT /F1 9 Tf 11 TL 40 800 Td\n");
                foreach (var text in sheet)
                    content.Append("(" + text.Replace("\\", "\\\\").Replace("(", "\\(").Replace(")", "\\)").Replace("\r", "") + ") Tj T*\n");
                content.Append("ET");
                objects.Add("<< /Length " + Ansi.GetByteCount(content.ToString()) + " >>\nstream\n" + content + "\nendstream");
                objects.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 3 0 R >> >> /Contents " + objects.Count + " 0 R >>");
                kids.Add(objects.Count + " 0 R");
            }
            objects[1] = "<< /Type /Pages /Kids [" + string.Join(" ", kids) + "] /Count " + kids.Count + " >>";
            var offsets = new List<long>();
            var w = new MemoryStream();
            Action<string> put = s => { var b = Ansi.GetBytes(s); w.Write(b, 0, b.Length); };
            put("%PDF-1.4\n");
            for (int i = 0; i < objects.Count; i++) { offsets.Add(w.Length); put((i + 1) + " 0 obj\n" + objects[i] + "\nendobj\n"); }
            long xref = w.Length;
            put("xref\n0 " + (objects.Count + 1) + "\n0000000000 65535 f \n" + string.Concat(offsets.Select(o => o.ToString("D10") + " 00000 n \n")));
            put("trailer\n<< /Size " + (objects.Count + 1) + " /Root 1 0 R >>\nstartxref\n" + xref + "\n%%EOF\n");
            w.WriteTo(stream);
        }

        public static void WriteHtml(Stream stream, IList<List<string[]>> pages)
        {
            var sb = new StringBuilder("<!DOCTYPE html><html><head><meta charset=\"utf-8\"></head><body>");
            foreach (var page in pages)
            {
                sb.Append("<table>");
                foreach (var row in page)
                    sb.Append("<tr>" + string.Concat(row.Select(c => "<td>" + WebUtility.HtmlEncode(c ?? "").Replace("\n", "<br>") + "</td>")) + "</tr>");
                sb.Append("</table><hr>");
            }
            var bytes = new UTF8Encoding(false).GetBytes(sb + "</body></html>");
            stream.Write(bytes, 0, bytes.Length);
        }

        public static void WriteXlsx(Stream stream, IList<List<string[]>> pages)
        {
            var rows = pages.SelectMany(p => p).Select(r => r.Cast<object>().ToArray()).ToList();
            DevExpress.XtraExport.XlsxPackage.Write(stream, new[] { new KeyValuePair<string, IList<object[]>>("Sheet1", rows) });
        }

        public static void WriteCsv(Stream stream, IList<List<string[]>> pages, string separator)
        {
            var text = string.Join("\r\n", pages.SelectMany(p => p).Select(r => string.Join(separator, r.Select(c => "\"" + (c ?? "").Replace("\"", "\"\"") + "\""))));
            var bytes = new UTF8Encoding(false).GetBytes(text);
            stream.Write(bytes, 0, bytes.Length);
        }

        public static string ToText(IList<List<string[]>> pages) => string.Join("\f", pages.Select(p => string.Join("\r\n", p.Select(Line))));

        public static void WriteText(Stream stream, IList<List<string[]>> pages)
        {
            var bytes = new UTF8Encoding(false).GetBytes(ToText(pages));
            stream.Write(bytes, 0, bytes.Length);
        }

        public static Image ToImage(IList<List<string[]>> pages)
        {
            var lines = pages.SelectMany(p => p.Select(Line)).ToList();
            var bmp = new Bitmap(827, Math.Max(1169, 20 + 16 * lines.Count));
            using (var g = Graphics.FromImage(bmp))
            using (var font = new Font(FontFamily.GenericSansSerif, 9f))
            {
                g.Clear(Color.White);
                for (int i = 0; i < lines.Count; i++) g.DrawString(lines[i], font, Brushes.Black, 20, 10 + 16 * i);
            }
            return bmp;
        }

        public static void WriteImage(Stream stream, IList<List<string[]>> pages, ImageFormat format)
        {
            using (var img = ToImage(pages)) img.Save(stream, format ?? ImageFormat.Png);
        }

        public static void ToFile(string path, Action<Stream> write)
        {
            using (var f = File.Create(path)) write(f);
        }
    }
}
