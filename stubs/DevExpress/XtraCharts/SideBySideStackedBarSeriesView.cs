using System;
using System.ComponentModel;

namespace DevExpress.XtraCharts
{
    /// <summary>Stacked bars; series with the same StackedGroup share a stack.</summary>
    public class SideBySideStackedBarSeriesView : BarSeriesView
    {
        public object StackedGroup { get; set; }
    }
}
