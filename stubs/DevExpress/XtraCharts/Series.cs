using System;
using System.Collections.Generic;
using System.Linq;
using DevExpress.Data;

namespace DevExpress.XtraCharts
{
    /// <summary>A named series of points (argument and values).</summary>
    public class Series : SeriesBase
    {
        public Series() { }
        public Series(string name, ViewType viewType) { Name = name; ChangeView(viewType); }
        public string Name { get; set; }
        public object Tag { get; set; }
        public object DataSource { get; set; }
        public SeriesPointCollection Points { get; } = new SeriesPointCollection();
        public bool ShowInLegend { get; set; } = true;

        /// <summary>Replaces the points with one per row: the argument member and the value members.</summary>
        internal void Fill(IEnumerable<object> rows)
        {
            Points.Clear();
            foreach (var r in rows)
            {
                var values = ValueDataMembers.Select(m => DataValues.Get(r, m)).Select(v => v == null ? 0 : Convert.ToDouble(v)).ToArray();
                Points.Add(new SeriesPoint(DataValues.Get(r, ArgumentDataMember), values));
            }
        }
        public override string ToString() { return Name; }
    }
}
