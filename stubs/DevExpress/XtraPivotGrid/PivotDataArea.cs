using System;
using System.ComponentModel;

namespace DevExpress.XtraPivotGrid
{
    /// <summary>Where data field headers show.</summary>
    public enum PivotDataArea { None, ColumnArea, RowArea }
}
