using System;
using System.ComponentModel;

namespace DevExpress.XtraPivotGrid
{
    /// <summary>Data field header settings.</summary>
    public class PivotGridOptionsDataField
    {
        public int RowHeaderWidth { get; set; }
        public PivotDataArea Area { get; set; }
    }
}
