using System;
using System.ComponentModel;

namespace DevExpress.XtraPivotGrid
{
    /// <summary>What a pivot grid shows.</summary>
    public class PivotGridOptionsView
    {
        public int RowTreeWidth { get; set; }
        public int RowTreeOffset { get; set; }
        public bool ShowColumnGrandTotals { get; set; } = true;
        public bool ShowRowGrandTotals { get; set; } = true;
        public bool ShowColumnTotals { get; set; } = true;
        public bool ShowRowTotals { get; set; } = true;
        public bool ShowFilterHeaders { get; set; } = true;
        public bool ShowDataHeaders { get; set; } = true;
    }
}
