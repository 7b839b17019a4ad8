using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using DevExpress.XtraCharts;

namespace DevExpress.XtraReports.UI
{
    // A chart in a report: its series read their points from DataSource (DataMember); the plain document
    // prints one row per series with its points. No window control, so reports also render without a display.
    public class XRChart : XRControl
    {
        public XRChart() { Series = new SeriesCollection(this); }
        public object DataSource { get; set; }
        public string DataMember { get; set; }
        public SeriesCollection Series { get; }
        public Series[] SeriesSerializable { get { return Series.ToArray(); } set { Series.Clear(); if (value != null) Series.AddRange(value); } }
        public Legend Legend { get; } = new Legend();
        public Diagram Diagram { get; set; } = new XYDiagram();
        public ChartTitleCollection Titles { get; } = new ChartTitleCollection();

        internal IEnumerable<string[]> PrintRows(IList rows)
        {
            foreach (var s in Series.Where(s => s.Visible))
            {
                s.Fill(rows.Cast<object>());
                yield return new[] { s.Name }.Concat(s.Points.Select(p => ReportExpression.Str(p.Argument) + ": " + string.Join(" / ", p.Values.Select(v => v.ToString(CultureInfo.CurrentCulture))))).ToArray();
            }
        }
    }
}
