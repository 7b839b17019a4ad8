using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Security;
using System.Text;
using System.Xml.Linq;

namespace DevExpress.XtraExport
{
    // Minimal Office Open XML workbook: writes sheets of plain values (inline strings, numbers) and reads
    // the cell values of any workbook back (shared or inline strings, numbers, booleans).
    public static class XlsxPackage
    {
        static readonly XNamespace S = "http://schemas.openxmlformats.org/spreadsheetml/2006/main";
        static readonly XNamespace R = "http://schemas.openxmlformats.org/officeDocument/2006/relationships";

        public static void Write(Stream stream, IList<KeyValuePair<string, IList<object[]>>> sheets)
        {
            using (var zip = new ZipArchive(stream, ZipArchiveMode.Create, true))
            {
                var ct = new StringBuilder("<?xml version=\"1.0\" encoding=\"UTF-8\"?><Types xmlns=\"http://schemas.openxmlformats.org/package/2006/content-types\"><Default Extension=\"rels\" ContentType=\"application/vnd.openxmlformats-package.relationships+xml\"/><Default Extension=\"xml\" ContentType=\"application/xml\"/><Override PartName=\"/xl/workbook.xml\" ContentType=\"application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml\"/>");
                var wb = new StringBuilder("<?xml version=\"1.0\" encoding=\"UTF-8\"?><workbook xmlns=\"" + S + "\" xmlns:r=\"" + R + "\"><sheets>");
                var rels = new StringBuilder("<?xml version=\"1.0\" encoding=\"UTF-8\"?><Relationships xmlns=\"http://schemas.openxmlformats.org/package/2006/relationships\">");
                for (int i = 1; i <= sheets.Count; i++)
                {
                    ct.Append("<Override PartName=\"/xl/worksheets/sheet" + i + ".xml\" ContentType=\"application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml\"/>");
                    wb.Append("<sheet name=\"" + SecurityElement.Escape(sheets[i - 1].Key) + "\" sheetId=\"" + i + "\" r:id=\"rId" + i + "\"/>");
                    rels.Append("<Relationship Id=\"rId" + i + "\" Type=\"http://schemas.openxmlformats.org/officeDocument/2006/relationships/worksheet\" Target=\"worksheets/sheet" + i + ".xml\"/>");
                    Entry(zip, "xl/worksheets/sheet" + i + ".xml", SheetXml(sheets[i - 1].Value));
                }
                Entry(zip, "[Content_Types].xml", ct + "</Types>");
                Entry(zip, "_rels/.rels", "<?xml version=\"1.0\" encoding=\"UTF-8\"?><Relationships xmlns=\"http://schemas.openxmlformats.org/package/2006/relationships\"><Relationship Id=\"rId1\" Type=\"http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument\" Target=\"xl/workbook.xml\"/></Relationships>");
                Entry(zip, "xl/workbook.xml", wb + "</sheets></workbook>");
                Entry(zip, "xl/_rels/workbook.xml.rels", rels + "</Relationships>");
            }
        }

        static string SheetXml(IList<object[]> rows)
        {
            var sb = new StringBuilder("<?xml version=\"1.0\" encoding=\"UTF-8\"?><worksheet xmlns=\"" + S + "\"><sheetData>");
            for (int r = 0; r < rows.Count; r++)
            {
                sb.Append("<row r=\"" + (r + 1) + "\">");
                for (int c = 0; c < rows[r].Length; c++)
                {
                    var v = rows[r][c];
                    if (v == null) continue;
                    var cell = ColumnName(c) + (r + 1);
                    if (v is bool b) sb.Append("<c r=\"" + cell + "\" t=\"b\"><v>" + (b ? 1 : 0) + "</v></c>");
                    else if (v is DateTime d) sb.Append("<c r=\"" + cell + "\"><v>" + d.ToOADate().ToString(CultureInfo.InvariantCulture) + "</v></c>");
                    else if (IsNumber(v)) sb.Append("<c r=\"" + cell + "\"><v>" + Convert.ToString(v, CultureInfo.InvariantCulture) + "</v></c>");
                    else sb.Append("<c r=\"" + cell + "\" t=\"inlineStr\"><is><t xml:space=\"preserve\">" + SecurityElement.Escape(v.ToString()) + "</t></is></c>");
                }
                sb.Append("</row>");
            }
            return sb + "</sheetData></worksheet>";
        }

        static bool IsNumber(object v) => v is int || v is long || v is short || v is byte || v is decimal || v is double || v is float;

        public static string ColumnName(int index)
        {
            var s = "";
            for (index++; index > 0; index = (index - 1) / 26) s = (char)('A' + (index - 1) % 26) + s;
            return s;
        }

        static void Entry(ZipArchive zip, string name, string text)
        {
            using (var w = new StreamWriter(zip.CreateEntry(name).Open(), new UTF8Encoding(false))) w.Write(text);
        }

        // Sheets by name with their rows of cell values (string, double, DateTime or bool).
        public static List<KeyValuePair<string, List<List<object>>>> Read(Stream stream)
        {
            var result = new List<KeyValuePair<string, List<List<object>>>>();
            using (var zip = new ZipArchive(stream, ZipArchiveMode.Read, true))
            {
                Func<string, XDocument> load = n => { var e = zip.GetEntry(n); if (e == null) return null; using (var s = e.Open()) return XDocument.Load(s); };
                var shared = load("xl/sharedStrings.xml")?.Root.Elements(S + "si").Select(si => string.Concat(si.Descendants(S + "t").Select(t => t.Value))).ToList() ?? new List<string>();
                // cells whose style has a date number format hold dates
                var styles = load("xl/styles.xml")?.Root;
                var dateFormats = new HashSet<int>(new[] { 14, 15, 16, 17, 18, 19, 20, 21, 22, 45, 46, 47 });
                if (styles != null)
                    foreach (var nf in styles.Descendants(S + "numFmt"))
                        if (System.Text.RegularExpressions.Regex.IsMatch(System.Text.RegularExpressions.Regex.Replace((string)nf.Attribute("formatCode") ?? "", "\\[[^\\]]*\\]|\"[^\"]*\"", ""), "[dmyhs]", System.Text.RegularExpressions.RegexOptions.IgnoreCase)) dateFormats.Add((int)nf.Attribute("numFmtId"));
                var xfs = styles?.Element(S + "cellXfs")?.Elements(S + "xf").Select(x => dateFormats.Contains((int?)x.Attribute("numFmtId") ?? 0)).ToList() ?? new List<bool>();
                var rels = load("xl/_rels/workbook.xml.rels").Root.Elements().ToDictionary(e => (string)e.Attribute("Id"), e => (string)e.Attribute("Target"));
                foreach (var sheet in load("xl/workbook.xml").Root.Descendants(S + "sheet"))
                {
                    var target = rels[(string)sheet.Attribute(R + "id")].TrimStart('/');
                    var rows = new List<List<object>>();
                    foreach (var row in load(target.StartsWith("xl/") ? target : "xl/" + target).Root.Descendants(S + "row"))
                    {
                        int rn = (int?)row.Attribute("r") ?? rows.Count + 1;
                        while (rows.Count < rn) rows.Add(new List<object>());
                        var cells = rows[rn - 1];
                        foreach (var c in row.Elements(S + "c"))
                        {
                            var rf = (string)c.Attribute("r");
                            int col = rf == null ? cells.Count : rf.TakeWhile(char.IsLetter).Aggregate(0, (a, ch) => a * 26 + char.ToUpperInvariant(ch) - 'A' + 1) - 1;
                            while (cells.Count <= col) cells.Add(null);
                            var t = (string)c.Attribute("t"); var v = (string)c.Element(S + "v");
                            cells[col] = t == "s" ? shared[int.Parse(v)] : t == "inlineStr" ? string.Concat(c.Descendants(S + "t").Select(x => x.Value))
                                : t == "b" ? (object)(v == "1") : t == "str" || t == "e" ? v
                                : v == null ? null : (int?)c.Attribute("s") is int st && st < xfs.Count && xfs[st] ? (object)DateTime.FromOADate(double.Parse(v, CultureInfo.InvariantCulture))
                                : (object)double.Parse(v, CultureInfo.InvariantCulture);
                        }
                    }
                    result.Add(new KeyValuePair<string, List<List<object>>>((string)sheet.Attribute("name"), rows));
                }
            }
            return result;
        }
    }
}
