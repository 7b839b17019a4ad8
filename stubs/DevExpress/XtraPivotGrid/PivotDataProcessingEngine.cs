using System;
using System.ComponentModel;

namespace DevExpress.XtraPivotGrid
{
    /// <summary>Which engine computes the pivot.</summary>
    public enum PivotDataProcessingEngine { Default, Legacy, LegacyOptimized, Optimized }
}
