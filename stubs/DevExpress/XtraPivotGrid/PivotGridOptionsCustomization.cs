using System;
using System.ComponentModel;

namespace DevExpress.XtraPivotGrid
{
    /// <summary>What the user may rearrange in a pivot grid.</summary>
    public class PivotGridOptionsCustomization
    {
        public bool AllowFilterInCustomizationForm { get; set; }
        public bool AllowDrag { get; set; } = true;
        public bool AllowSort { get; set; } = true;
        public bool AllowFilter { get; set; } = true;
    }
}
