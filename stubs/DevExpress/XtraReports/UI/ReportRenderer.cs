using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text.RegularExpressions;
using DevExpress.XtraPrinting;
using DevExpress.XtraPrinting.Drawing;

namespace DevExpress.XtraReports.UI
{
    // Creates a report's plain document: pages of rows of cell texts. Each band prints once per occasion
    // (page header per page, group header per group, detail per row passing FilterString, nested detail reports per row),
    // with its controls' bindings evaluated against the current row and the report's parameters.
    // Controls side by side make one row, read from the left; each table row makes one row.
    public class ReportRenderer
    {
        class Frame
        {
            public XtraReportBase Level; public Frame Parent; public object Row; public IList Scope;
            public string Member => Level.DataMember ?? "";
        }

        const string TotalPages = "\u0001PAGES\u0001";
        static readonly Regex Placeholder = new Regex(@"\[([^\[\]!]+)(?:!([^\]]*))?\]");
        static readonly object Missing = new object();
        readonly XtraReport report;
        readonly List<List<string[]>> pages = new List<List<string[]>>();
        readonly Dictionary<Tuple<XRControl, string>, object> designValues = new Dictionary<Tuple<XRControl, string>, object>();
        List<string[]> page;
        Frame current;
        bool inPageBand, breakPending;
        int pageStart;

        public ReportRenderer(XtraReport report) { this.report = report; }

        public List<List<string[]>> Render()
        {
            var rows = RowsOf(report.DataSource, report.DataMember, true);
            current = new Frame { Level = report, Scope = rows, Row = rows.Count > 0 ? rows[0] : null };
            StartPage();
            RenderLevel(report, rows, null);
            EndPage();
            foreach (var pg in pages) foreach (var r in pg) for (int i = 0; i < r.Length; i++) if (r[i] != null) r[i] = r[i].Replace(TotalPages, pages.Count.ToString());
            return pages;
        }

        /// <summary>
        /// A new page starts only at page breaks, since no page height is ever measured, whereas
        /// DevExpress also starts a new page when content fills a page.
        /// </summary>
        void StartPage()
        {
            page = new List<string[]>(); pages.Add(page);
            if (!string.IsNullOrEmpty(report.Watermark.Text)) page.Add(new[] { report.Watermark.Text });
            inPageBand = true;
            Print(report.Bands.GetBandByType<TopMarginBand>());
            Print(report.Bands.GetBandByType<PageHeaderBand>());
            inPageBand = false;
            pageStart = page.Count;
        }

        void EndPage()
        {
            inPageBand = true;
            Print(report.Bands.GetBandByType<PageFooterBand>());
            Print(report.Bands.GetBandByType<BottomMarginBand>());
            inPageBand = false;
        }

        // A page break takes effect when something more prints, so a new page's header shows the row printed on it,
        // a break with nothing after it adds no page, and one on a page that holds only its page bands adds none.
        void NewPage() { if (!inPageBand) breakPending = true; }

        void BreakIfPending()
        {
            if (!breakPending || inPageBand) return;
            breakPending = false;
            if (page.Count > pageStart) { EndPage(); StartPage(); }
        }

        void RenderLevel(XtraReportBase level, IList rows, Frame parent)
        {
            bool root = parent == null;
            if (!string.IsNullOrWhiteSpace(level.FilterString))
            {
                var probe = new Frame { Level = level, Parent = parent, Scope = rows };
                rows = rows.Cast<object>().Where(r => { probe.Row = r; return ReportExpression.Bool(Evaluate(probe, level.FilterString, null)); }).ToList();
            }
            if (!root && rows.Count == 0 && !level.ReportPrintOptions.PrintOnEmptyDataSource) return;
            var saved = current;
            var frame = new Frame { Level = level, Parent = parent, Scope = rows, Row = rows.Count > 0 ? rows[0] : null };
            current = frame;
            level.CurrentRows = rows; level.CurrentRow = frame.Row;
            Print(level.Bands.GetBandByType<ReportHeaderBand>());
            var groups = level.Bands.OfType<GroupHeaderBand>().OrderByDescending(g => g.Level).ToList();
            var detail = level.Bands.GetBandByType<DetailBand>();
            var keys = groups.SelectMany(g => g.GroupFields).Concat(detail?.SortFields ?? Enumerable.Empty<GroupField>()).Where(k => k.SortOrder != XRColumnSortOrder.None).ToList();
            IList sorted = rows;
            if (keys.Count > 0)
            {
                var list = rows.Cast<object>().ToList();
                sorted = list.OrderBy(r => r, Comparer<object>.Create((a, b) =>
                {
                    foreach (var k in keys)
                    {
                        int c = ReportExpression.Compare(Resolve(frame, k.FieldName, a), Resolve(frame, k.FieldName, b));
                        if (c != 0) return k.SortOrder == XRColumnSortOrder.Descending ? -c : c;
                    }
                    return 0;
                })).ToList();
            }
            level.CurrentRows = sorted;
            RenderGroups(level, frame, groups, 0, sorted, root);
            frame.Scope = sorted; frame.Row = sorted.Count > 0 ? sorted[sorted.Count - 1] : null; level.CurrentRow = frame.Row;
            Print(level.Bands.GetBandByType<ReportFooterBand>());
            current = saved;
        }

        void RenderGroups(XtraReportBase level, Frame f, List<GroupHeaderBand> groups, int gi, IList rows, bool root)
        {
            if (gi == groups.Count)
            {
                var detail = level.Bands.GetBandByType<DetailBand>();
                var subs = level.Bands.OfType<DetailReportBand>().OrderBy(b => b.Level).ToList();
                int count = rows.Count == 0 && root ? level.ReportPrintOptions.DetailCountOnEmptyDataSource : rows.Count;
                for (int i = 0; i < count; i++)
                {
                    f.Row = i < rows.Count ? rows[i] : null; f.Scope = rows; level.CurrentRow = f.Row;
                    if (detail != null && (detail.PageBreak == PageBreak.BeforeBand || (detail.PageBreak == PageBreak.BeforeBandExceptFirstEntry && i > 0))) NewPage();
                    Print(detail, false);
                    foreach (var sub in subs) if (sub.Visible) RenderLevel(sub, RowsFor(sub.DataSource, sub.DataMember, f), f);
                    if (detail != null && (detail.PageBreak == PageBreak.AfterBand || (detail.PageBreak == PageBreak.AfterBandExceptLastEntry && i < count - 1))) NewPage();
                }
                return;
            }
            var g = groups[gi];
            var footer = level.Bands.OfType<GroupFooterBand>().Where(b => b.Level == g.Level).FirstOrDefault()
                ?? (groups.Count == level.Bands.OfType<GroupFooterBand>().Count() ? level.Bands.OfType<GroupFooterBand>().OrderByDescending(b => b.Level).ElementAt(gi) : null);
            var parts = new List<List<object>>();
            object[] lastKey = null;
            foreach (var r in rows)
            {
                var key = g.GroupFields.Select(k => Resolve(f, k.FieldName, r)).ToArray();
                if (lastKey == null || !key.SequenceEqual(lastKey)) parts.Add(new List<object>());
                parts[parts.Count - 1].Add(r); lastKey = key;
            }
            foreach (var part in parts)
            {
                f.Row = part[0]; f.Scope = part; level.CurrentRow = f.Row;
                Print(g);
                RenderGroups(level, f, groups, gi + 1, part, root);
                f.Row = part[part.Count - 1]; f.Scope = part; level.CurrentRow = f.Row;
                Print(footer);
            }
        }

        // The rows of a detail report band or a chart: on the report's own data (or none) its DataMember is read
        // on the row being printed.
        IList RowsFor(object source, string member, Frame parent)
        {
            member = member ?? "";
            // A binding source over a type only (the designer's schema) holds no rows: the band reads its DataMember
            // from the master's rows, as one without a data source does.
            var schemaOnly = source is System.Windows.Forms.BindingSource bs && bs.DataSource is Type;
            if (source != null && !schemaOnly && source != parent.Level.DataSource && source != RootSource(parent))
                return RowsOf(source, member, false);
            for (var f = parent; f != null; f = f.Parent)
            {
                var prefix = f.Member;
                var rest = prefix.Length > 0 && member.StartsWith(prefix + ".") ? member.Substring(prefix.Length + 1) : member;
                var v = TryGetMember(f.Row, rest);
                if (v != Missing) return AsList(v);
            }
            return new ArrayList();
        }

        object RootSource(Frame f) { while (f.Parent != null) f = f.Parent; return f.Level.DataSource; }

        static IList RowsOf(object source, string member, bool root)
        {
            if (source == null) return root ? new ArrayList { null } : new ArrayList();
            if (source is DataSet ds) return string.IsNullOrEmpty(member) ? (ds.Tables.Count > 0 ? (IList)ds.Tables[0].DefaultView : new ArrayList()) : ds.Tables.Contains(member) ? ds.Tables[member].DefaultView : new ArrayList();
            if (source is DataTable dt) return dt.DefaultView;
            if (source is IListSource ls) source = ls.GetList();
            if (!string.IsNullOrEmpty(member))
            {
                if (source is IList l && !(source is string)) source = l.Count > 0 ? TryGetMember(l[0], member) : null;
                else source = TryGetMember(source, member);
                if (source == Missing) source = null;
            }
            return AsList(source);
        }

        static IList AsList(object v)
        {
            if (v == null || v is DBNull) return new ArrayList();
            if (v is IList l) return l;
            if (v is IListSource ls) return ls.GetList();
            if (v is IEnumerable e && !(v is string)) return e.Cast<object>().ToList();
            return new ArrayList { v };
        }

        public static object GetMember(object obj, string path) { var v = TryGetMember(obj, path); return v == Missing ? null : v; }

        static object TryGetMember(object obj, string path)
        {
            if (string.IsNullOrEmpty(path)) return obj;
            foreach (var part in path.Split('.'))
            {
                if (obj == null || obj is DBNull) return null;
                if (obj is DataRowView drv)
                {
                    if (drv.Row.Table.Columns.Contains(part)) { obj = drv[part]; continue; }
                    var rel = drv.Row.Table.ChildRelations[part];
                    if (rel != null) { obj = drv.CreateChildView(rel); continue; }
                    return Missing;
                }
                if (obj is IDictionary dict) { if (!dict.Contains(part)) return Missing; obj = dict[part]; continue; }
                var pd = TypeDescriptor.GetProperties(obj).Find(part, true);
                // A field of a related list, read outside that list's band, is its current (first) row's.
                if (pd == null && obj is IList related && !(obj is string))
                {
                    if (related.Count == 0) return null;
                    obj = related[0];
                    pd = TypeDescriptor.GetProperties(obj).Find(part, true);
                }
                if (pd != null) { obj = pd.GetValue(obj); continue; }
                var fi = obj.GetType().GetField(part, BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase);
                if (fi != null) { obj = fi.GetValue(obj); continue; }
                return Missing;
            }
            return obj;
        }

        // Value of a name in an expression: parameters, calculated fields, then the rows of the frames from the inside out.
        object Resolve(Frame frame, string path, object row)
        {
            var v = TryResolve(frame, path, row);
            return v == Missing ? null : v;
        }

        object TryResolve(Frame frame, string path, object row)
        {
            if (path.StartsWith("Parameters.", StringComparison.OrdinalIgnoreCase))
            {
                var prm = report.Parameters[path.Substring(11)];
                return prm == null ? Missing : prm.Value;
            }
            for (var f = frame; f != null; f = f.Parent)
            {
                var r = f == frame ? row : f.Row;
                var prefix = f.Member;
                var rest = prefix.Length > 0 && path.StartsWith(prefix + ".") ? path.Substring(prefix.Length + 1) : path;
                var calc = report.CalculatedFields[rest];
                if (calc != null)
                {
                    var sub = new Frame { Level = f.Level, Parent = f.Parent, Row = r, Scope = f.Scope };
                    return Evaluate(sub, calc.Expression, null);
                }
                var v = TryGetMember(r, rest);
                if (v != Missing) return v;
            }
            return Missing;
        }

        object Evaluate(Frame frame, string expression, object currentValue)
        {
            return ReportExpression.Evaluate(expression, p => Resolve(frame, p, frame.Row), (fn, arg) => Aggregate(frame, fn, arg), currentValue);
        }

        object Aggregate(Frame frame, string fn, string argument)
        {
            var values = new List<object>();
            foreach (var r in frame.Scope ?? new ArrayList())
            {
                var sub = new Frame { Level = frame.Level, Parent = frame.Parent, Row = r, Scope = frame.Scope };
                values.Add(string.IsNullOrWhiteSpace(argument) ? r : Evaluate(sub, argument, null));
            }
            var present = values.Where(v => v != null && !(v is DBNull)).ToList();
            switch (fn.ToLowerInvariant())
            {
                case "count": case "recordnumber": return values.Count;
                case "dcount": return present.Distinct().Count();
                case "avg": return present.Count == 0 ? 0m : present.Average(ReportExpression.Dec);
                case "max": return present.Count == 0 ? null : present.OrderBy(v => v, Comparer<object>.Create(ReportExpression.Compare)).Last();
                case "min": return present.Count == 0 ? null : present.OrderBy(v => v, Comparer<object>.Create(ReportExpression.Compare)).First();
                case "dsum": return present.Distinct().Sum(ReportExpression.Dec);
                // Any other function, such as Median, StdDev, Var or DAvg, sums the values here,
                // unlike DevExpress, which computes each of them.
                default: return present.Sum(ReportExpression.Dec);
            }
        }

        void Print(Band band, bool checkBreaks = true)
        {
            if (band == null) return;
            ApplyBindings(band, current);
            if (!band.Visible || !band.RaiseBeforePrint()) return;
            if (checkBreaks && band.PageBreak == PageBreak.BeforeBand) NewPage();
            BreakIfPending();
            var rows = RenderControls(band.Controls.Cast<XRControl>(), current);
            if (rows.Count > 0) BreakIfPending();
            page.AddRange(rows);
            band.RaiseAfterPrint();
            if (checkBreaks && band.PageBreak == PageBreak.AfterBand) NewPage();
        }

        List<string[]> RenderControls(IEnumerable<XRControl> controls, Frame frame)
        {
            var rows = new List<string[]>();
            var line = new List<Tuple<float, string>>(); XRControl first = null;
            Action flush = () => { if (line.Count > 0) rows.Add(line.OrderBy(t => t.Item1).Select(t => t.Item2).ToArray()); line.Clear(); first = null; };
            foreach (var c in controls.OrderBy(c => c.TopF).ThenBy(c => c.LeftF).ToList())
            {
                if (c is XRTable table)
                {
                    flush();
                    ApplyBindings(table, frame);
                    if (!table.Visible || !table.RaiseBeforePrint()) continue;
                    foreach (XRTableRow tr in table.Rows)
                    {
                        ApplyBindings(tr, frame);
                        if (!tr.Visible || !tr.RaiseBeforePrint()) continue;
                        rows.Add(tr.Cells.Select(cell => Text(cell, frame) ?? "").ToArray());
                    }
                }
                else if (c is XRPageBreak)
                {
                    flush();
                    ApplyBindings(c, frame);
                    if (c.Visible && c.RaiseBeforePrint()) { page.AddRange(rows); rows.Clear(); NewPage(); }
                }
                else if (c is XRChart chart)
                {
                    flush();
                    ApplyBindings(chart, frame);
                    if (chart.Visible && chart.RaiseBeforePrint())
                        rows.AddRange(chart.PrintRows(string.IsNullOrEmpty(chart.DataMember) ? RowsOf(chart.DataSource ?? frame.Level.DataSource, chart.DataMember, false) : RowsFor(chart.DataSource, chart.DataMember, frame)));
                }
                else if (c is XRSubreport sr)
                {
                    flush();
                    ApplyBindings(sr, frame);
                    if (sr.Visible && sr.RaiseBeforePrint() && sr.ReportSource != null)
                    {
                        sr.ReportSource.RaiseDataSourceDemanded();
                        // The subreport is rendered whole, so its watermark, margin bands, page
                        // header and page footer print inline among the rows, whereas DevExpress
                        // leaves a subreport's page and margin bands out.
                        rows.AddRange(new ReportRenderer(sr.ReportSource).Render().SelectMany(p => p));
                    }
                }
                else if (c is XRPanel panel)
                {
                    flush();
                    ApplyBindings(panel, frame);
                    if (panel.Visible && panel.RaiseBeforePrint()) rows.AddRange(RenderControls(panel.Controls.Cast<XRControl>(), frame));
                }
                else
                {
                    var text = Text(c, frame);
                    if (text == null) continue;
                    // A line is the cells level with its first (tops within 2) or overlapping it for most of their height
                    // (three quarters of the lower one); it reads by their left.
                    if (first != null && c.TopF - first.TopF > 2
                        && Math.Min(first.TopF + first.HeightF, c.TopF + c.HeightF) - c.TopF < 0.75f * Math.Min(first.HeightF, c.HeightF)) flush();
                    if (first == null) first = c;
                    line.Add(Tuple.Create(c.LeftF, text));
                }
            }
            flush();
            return rows;
        }

        // The printed text of a control, or Nothing when it prints no text.
        string Text(XRControl c, Frame frame)
        {
            bool bound = ApplyBindings(c, frame);
            if (!c.Visible || !c.RaiseBeforePrint()) return null;
            c.RaiseAfterPrint();
            if (c is XRPageInfo pi)
            {
                switch (pi.PageInfo)
                {
                    case PageInfo.DateTime: return Format(DateTime.Now, pi.TextFormatString);
                    case PageInfo.UserName: return Environment.UserName;
                    case PageInfo.PageNumber: case PageInfo.Number: return Format(pages.Count + pi.StartPageNumber - 1, pi.TextFormatString);
                    case PageInfo.NumberOfTotal: return string.IsNullOrEmpty(pi.TextFormatString) ? pages.Count + " / " + TotalPages : string.Format(pi.TextFormatString, pages.Count, TotalPages);
                    case PageInfo.None: break;
                    default: return Format(pages.Count, pi.TextFormatString);
                }
            }
            if (c is XRPictureBox || c is XRLine || c is XRShape) return null;
            var text = c.Text ?? "";
            if (!bound && text.IndexOf('[') >= 0)
                text = Placeholder.Replace(text, m =>
                {
                    var v = TryResolve(frame, m.Groups[1].Value, frame.Row);
                    if (v == Missing) return m.Value;
                    return m.Groups[2].Success ? Format(v, "{0:" + m.Groups[2].Value + "}") : ReportExpression.Str(v);
                });
            return text;
        }

        static string Format(object value, string format)
        {
            if (value == null || value is DBNull) return "";
            if (string.IsNullOrEmpty(format)) return ReportExpression.Str(value);
            if (value is string s && decimal.TryParse(s, NumberStyles.Any, CultureInfo.CurrentCulture, out var d) && format.Contains(":")) value = d;
            return string.Format(CultureInfo.CurrentCulture, format.Contains("{") ? format : "{0:" + format + "}", value);
        }

        // Applies expression and data bindings to the control; true when its Text came from a binding.
        bool ApplyBindings(XRControl c, Frame frame)
        {
            bool textBound = false;
            foreach (var b in c.DataBindings)
            {
                var label = c as XRLabel;
                object v;
                string fmt = b.FormatString ?? c.TextFormatString;
                if (label != null && label.Summary.Running != SummaryRunning.None && b.PropertyName == "Text")
                {
                    // Summary.Running only turns the summary on here. Group, Page and Report all
                    // aggregate over the frame's current scope: the group's rows, or all rows in
                    // report bands. DevExpress instead totals over the group, the page or the
                    // whole report, as Running sets.
                    v = Aggregate(frame, label.Summary.Func.ToString(), "[" + b.DataMember + "]");
                    fmt = label.Summary.FormatString ?? fmt;
                }
                else v = Resolve(frame, b.DataMember ?? "", frame.Row);
                if (b.PropertyName == "Text") { c.Text = Format(v, fmt); textBound = true; }
                else SetProperty(c, b.PropertyName, v);
            }
            foreach (var b in c.ExpressionBindings)
            {
                if (b.EventName != null && b.EventName != "BeforePrint" && b.EventName != "PrintOnPage") continue;
                var key = Tuple.Create(c, b.PropertyName);
                var prop = c.GetType().GetProperty(b.PropertyName);
                if (!designValues.ContainsKey(key)) designValues[key] = prop?.GetValue(c);
                var v = Evaluate(frame, b.Expression, designValues[key]);
                if (b.PropertyName == "Text")
                {
                    var label = c as XRLabel;
                    c.Text = Format(v, label != null && label.Summary.Running != SummaryRunning.None && label.Summary.FormatString != null ? label.Summary.FormatString : c.TextFormatString);
                    textBound = true;
                }
                else SetProperty(c, b.PropertyName, v);
            }
            return textBound;
        }

        static void SetProperty(XRControl c, string name, object v)
        {
            var prop = c.GetType().GetProperty(name);
            if (prop == null || !prop.CanWrite) return;
            if (v is DBNull) v = null;
            if (prop.PropertyType == typeof(ImageSource) || prop.PropertyType == typeof(Image))
            {
                var img = v as Image ?? (v is byte[] bytes && bytes.Length > 0 ? Image.FromStream(new MemoryStream(bytes)) : (v as ImageSource)?.Image);
                if (prop.PropertyType == typeof(Image)) prop.SetValue(c, img); else prop.SetValue(c, img == null ? null : new ImageSource(img));
                return;
            }
            if (prop.PropertyType == typeof(bool)) { prop.SetValue(c, ReportExpression.Bool(v)); return; }
            if (prop.PropertyType == typeof(string)) { prop.SetValue(c, ReportExpression.Str(v)); return; }
            if (v == null || prop.PropertyType.IsInstanceOfType(v)) { if (v != null || !prop.PropertyType.IsValueType) prop.SetValue(c, v); return; }
            var conv = TypeDescriptor.GetConverter(prop.PropertyType);
            prop.SetValue(c, v is string s ? conv.ConvertFromString(s) : Convert.ChangeType(v, prop.PropertyType, CultureInfo.InvariantCulture));
        }
    }
}
