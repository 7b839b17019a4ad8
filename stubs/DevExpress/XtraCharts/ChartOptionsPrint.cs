using System;
using System.ComponentModel;

namespace DevExpress.XtraCharts
{
    /// <summary>Print settings of a chart.</summary>
    public class ChartOptionsPrint
    {
        public DevExpress.XtraCharts.Printing.PrintSizeMode SizeMode { get; set; }
    }
}
