using System;
using System.ComponentModel;

namespace DevExpress.XtraPivotGrid
{
    /// <summary>What a pivot grid hands to a chart bound to it.</summary>
    public class PivotGridOptionsChartDataSource
    {
        public bool ProvideRowTotals { get; set; }
        public bool ProvideRowGrandTotals { get; set; }
        public bool ProvideColumnTotals { get; set; }
        public bool ProvideColumnGrandTotals { get; set; }
        public int MaxAllowedSeriesCount { get; set; }
        public int MaxAllowedPointCountInSeries { get; set; }
    }
}
