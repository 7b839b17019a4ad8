using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;

namespace DevExpress.XtraRichEdit
{
    // The plain document model of the rich-edit stand-ins: text with merge fields kept as «Name» markers
    // (with their \@ or \# format switch) and document variables as «DOCVARIABLE Name». Reads and writes
    // RTF (text, paragraphs, tabs, page breaks, fields), HTML and plain text; no character formatting.
    public static class RichText
    {
        static readonly string[] SkipDestinations = { "fonttbl", "colortbl", "stylesheet", "info", "pict", "generator", "xmlnstbl", "listtable", "listoverridetable", "rsidtbl", "themedata", "colorschememapping", "latentstyles", "datastore", "object", "header", "footer", "headerl", "headerr", "footerl", "footerr", "bkmkstart", "bkmkend", "listtext", "pntext", "filetbl", "revtbl", "mmathPr", "wgrffmtfilter", "pgdsctbl" };
        static readonly Regex Field = new Regex("«(?<dv>DOCVARIABLE\\s+)?(?<name>[^«»\\\\]+?)\\s*(?:\\\\(?<sw>[@#])\\s*\"?(?<fmt>[^\"»]*)\"?)?\\s*»");

        class Group { public StringBuilder Sink; public bool Skip; public FieldParts Field; public int Uc = 1; }
        class FieldParts { public StringBuilder Code = new StringBuilder(), Result = new StringBuilder(); }

        public static string FromRtf(string rtf)
        {
            if (string.IsNullOrEmpty(rtf)) return "";
            if (!rtf.TrimStart().StartsWith("{\\rtf")) return rtf;
            var ansi = Encoding.GetEncoding(1252);
            var root = new StringBuilder();
            var stack = new Stack<Group>();
            var g = new Group { Sink = root };
            int skipChars = 0;
            for (int i = 0; i < rtf.Length; i++)
            {
                char c = rtf[i];
                if (c == '{') { stack.Push(g); g = new Group { Sink = g.Sink, Skip = g.Skip, Uc = g.Uc }; continue; }
                if (c == '}')
                {
                    var closed = g; g = stack.Count > 0 ? stack.Pop() : g;
                    if (closed.Field != null && !g.Skip) g.Sink.Append(FieldText(closed.Field));
                    continue;
                }
                if (c == '\r' || c == '\n') continue;
                if (c != '\\') { if (skipChars > 0) skipChars--; else if (!g.Skip) g.Sink.Append(c); continue; }
                if (++i >= rtf.Length) break;
                c = rtf[i];
                if (c == '\\' || c == '{' || c == '}') { if (!g.Skip) g.Sink.Append(c); continue; }
                if (c == '~') { if (!g.Skip) g.Sink.Append('\u00a0'); continue; }
                if (c == '\'') { var b = Convert.ToByte(rtf.Substring(i + 1, 2), 16); i += 2; if (skipChars > 0) skipChars--; else if (!g.Skip) g.Sink.Append(ansi.GetString(new[] { b })); continue; }
                if (c == '*') { if (string.CompareOrdinal(rtf, i + 1, "\\fldinst", 0, 8) != 0) g.Skip = true; continue; }
                if (!char.IsLetter(c)) continue;
                i = ReadWord(rtf, i, out var word, out var num, out var hasNum) - 1;
                switch (word)
                {
                    case "par": case "line": case "sect": if (!g.Skip) g.Sink.Append('\n'); break;
                    case "tab": if (!g.Skip) g.Sink.Append('\t'); break;
                    case "page": if (!g.Skip) g.Sink.Append('\f'); break;
                    case "uc": g.Uc = num; break;
                    case "u": if (!g.Skip) g.Sink.Append((char)(num < 0 ? num + 65536 : num)); skipChars = g.Uc; break;
                    case "field": g.Field = new FieldParts(); g.Sink = new StringBuilder(); break;
                    case "fldinst": if (stack.Count > 0 && stack.Peek().Field != null) g.Sink = stack.Peek().Field.Code; break;
                    case "fldrslt": if (stack.Count > 0 && stack.Peek().Field != null) g.Sink = stack.Peek().Field.Result; break;
                    default: if (SkipDestinations.Contains(word)) g.Skip = true; break;
                }
            }
            return root.ToString().TrimEnd('\n');
        }

        static int ReadWord(string s, int i, out string word, out int num, out bool hasNum)
        {
            int st = i; while (i < s.Length && char.IsLetter(s[i])) i++;
            word = s.Substring(st, i - st);
            int ns = i; if (i < s.Length && s[i] == '-') i++;
            while (i < s.Length && char.IsDigit(s[i])) i++;
            hasNum = i > ns && s.Substring(ns, i - ns) != "-";
            num = hasNum ? int.Parse(s.Substring(ns, i - ns), CultureInfo.InvariantCulture) : 0;
            if (i < s.Length && s[i] == ' ') i++;
            return i;
        }

        static string FieldText(FieldParts f)
        {
            var code = f.Code.ToString().Trim();
            var m = Regex.Match(code, "^(?<kind>MERGEFIELD|DOCVARIABLE)\\s+(?:\"(?<name>[^\"]*)\"|(?<name>\\S+))(?<rest>.*)$", RegexOptions.IgnoreCase | RegexOptions.Singleline);
            if (!m.Success) return f.Result.ToString();
            var kind = m.Groups["kind"].Value.ToUpperInvariant() == "DOCVARIABLE" ? "DOCVARIABLE " : "";
            var rest = m.Groups["rest"].Value.Trim();
            return "«" + kind + m.Groups["name"].Value + (rest.Length > 0 ? " " + rest : "") + "»";
        }

        public static string ToRtf(string text)
        {
            var sb = new StringBuilder("{\\rtf1\\ansi\\ansicpg1252\\deff0{\\fonttbl{\\f0 Arial;}}\\uc1\\f0\\fs20 ");
            int last = 0;
            foreach (Match m in Field.Matches(text ?? ""))
            {
                Escape(sb, text.Substring(last, m.Index - last));
                var code = m.Groups["dv"].Success ? "DOCVARIABLE " + m.Value.Substring(1, m.Length - 2).Substring(12) : "MERGEFIELD " + m.Value.Substring(1, m.Length - 2);
                sb.Append("{\\field{\\*\\fldinst ");
                Escape(sb, code);
                sb.Append("}{\\fldrslt ");
                Escape(sb, m.Value);
                sb.Append("}}");
                last = m.Index + m.Length;
            }
            Escape(sb, (text ?? "").Substring(last));
            return sb.Append("\\par}").ToString();
        }

        static void Escape(StringBuilder sb, string s)
        {
            foreach (var c in s)
            {
                if (c == '\\' || c == '{' || c == '}') sb.Append('\\').Append(c);
                else if (c == '\n') sb.Append("\\par\r\n");
                else if (c == '\r') continue;
                else if (c == '\t') sb.Append("\\tab ");
                else if (c == '\f') sb.Append("\\page\r\n");
                else if (c > 127) sb.Append("\\u").Append(c > 32767 ? c - 65536 : c).Append('?');
                else sb.Append(c);
            }
        }

        public static string ToHtml(string text)
        {
            var lines = (text ?? "").Replace("\r", "").Split('\n');
            return "<!DOCTYPE html><html><head><meta charset=\"utf-8\"></head><body>" + string.Concat(lines.Select(l => "<p>" + WebUtility.HtmlEncode(l).Replace("\t", "&emsp;").Replace("\f", "") + "</p>")) + "</body></html>";
        }

        /// <summary>
        /// HTML import keeps only the text, turning cells into tabs and block ends into line
        /// breaks, unlike DevExpress, which imports tables and formatting as such.
        /// </summary>
        public static string FromHtml(string html)
        {
            if (string.IsNullOrEmpty(html)) return "";
            var s = Regex.Replace(html, "<(script|style|head)[^>]*>.*?</\\1>", "", RegexOptions.Singleline | RegexOptions.IgnoreCase);
            s = Regex.Replace(s, "\\s*[\r\n]+\\s*", " ");
            s = Regex.Replace(s, "<br\\s*/?>|</p>|</div>|</tr>|</h[1-6]>|</li>", "\n", RegexOptions.IgnoreCase);
            s = Regex.Replace(s, "</td>", "\t", RegexOptions.IgnoreCase);
            s = Regex.Replace(s, "<[^>]+>", "");
            return WebUtility.HtmlDecode(s).Trim('\n', ' ');
        }

        // One merged copy of the text per record; copies are separated by page breaks.
        public static string Merge(string text, IEnumerable records, bool currentCultureDates, string decimalSeparator, string groupSeparator, Func<string, object> variable)
        {
            // the separators of format pictures (\# "0,00") are the mask separators; results use the culture's
            Func<string, string> picture = f => string.IsNullOrEmpty(decimalSeparator) ? f
                : f.Replace(decimalSeparator, "\u0001").Replace(groupSeparator ?? "\u0002", ",").Replace("\u0001", ".");
            var nf = CultureInfo.CurrentCulture.NumberFormat;
            var copies = new List<string>();
            foreach (var record in records ?? new object[] { null })
                copies.Add(Field.Replace(text ?? "", m =>
                {
                    var name = m.Groups["name"].Value.Trim();
                    object v = m.Groups["dv"].Success ? variable?.Invoke(name) : record == null ? null : DevExpress.XtraReports.UI.ReportRenderer.GetMember(record, name);
                    if (v is RichEditDocumentServer server) return server.Text;
                    if (v == null || v is DBNull) return "";
                    var fmt = m.Groups["fmt"].Success ? m.Groups["fmt"].Value : null;
                    if (v is DateTime d) return fmt != null ? d.ToString(fmt, CultureInfo.CurrentCulture) : currentCultureDates ? d.ToString(CultureInfo.CurrentCulture) : d.ToString(CultureInfo.InvariantCulture);
                    if (v is IFormattable f && !(v is Enum)) return f.ToString(fmt == null ? null : picture(fmt), nf);
                    return v.ToString();
                }));
            return string.Join("\f", copies);
        }
    }
}
