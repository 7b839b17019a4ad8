using System;
using System.ComponentModel;

namespace DevExpress.XtraPivotGrid
{
    /// <summary>What the user may change on a field.</summary>
    public class PivotGridFieldOptionsEx
    {
        public bool AllowRunTimeSummaryChange { get; set; }
        public bool AllowDrag { get; set; } = true;
        public bool AllowFilter { get; set; } = true;
        public bool AllowSort { get; set; } = true;
        public bool AllowEdit { get; set; }
        public bool ShowGrandTotal { get; set; } = true;
        public bool ShowTotals { get; set; } = true;
    }
}
