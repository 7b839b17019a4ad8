using System;
using System.ComponentModel;
using System.Collections.ObjectModel;

namespace DevExpress.XtraCharts
{
    /// <summary>The points of a series.</summary>
    public class SeriesPointCollection : Collection<SeriesPoint>
    {
        public void AddRange(SeriesPoint[] points) { foreach (var p in points) Add(p); }
        public SeriesPoint AddPoint(object argument, double value) { var p = new SeriesPoint(argument, value); Add(p); return p; }
    }
}
