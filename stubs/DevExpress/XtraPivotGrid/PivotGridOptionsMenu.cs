using System;
using System.ComponentModel;

namespace DevExpress.XtraPivotGrid
{
    /// <summary>Context menus of a pivot grid.</summary>
    public class PivotGridOptionsMenu
    {
        public bool EnableFormatRulesMenu { get; set; }
        public bool EnableHeaderAreaMenu { get; set; } = true;
        public bool EnableFieldValueMenu { get; set; } = true;
        public bool EnableHeaderMenu { get; set; } = true;
    }
}
