using System;
using System.ComponentModel;

namespace DevExpress.XtraCharts
{
    /// <summary>A bar view.</summary>
    public class BarSeriesView : SeriesViewBase
    {
        /// <summary>
        /// Ignored by this stub's painting, unlike DevExpress.
        /// </summary>
        public double BarWidth { get; set; } = 0.6;
    }
}
