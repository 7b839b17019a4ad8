using System;
using System.ComponentModel;
using System.Linq;

namespace DevExpress.XtraCharts
{
    /// <summary>A point of a series: its argument and values.</summary>
    public class SeriesPoint
    {
        public SeriesPoint() { Values = new double[0]; }
        public SeriesPoint(object argument, params double[] values) { Argument = argument; Values = values ?? new double[0]; }
        public object Argument { get; set; }
        public double[] Values { get; set; }
        public object Tag { get; set; }
        public double Value { get { return Values.FirstOrDefault(); } }
    }
}
