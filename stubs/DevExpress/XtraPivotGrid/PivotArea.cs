using System;
using System.ComponentModel;

namespace DevExpress.XtraPivotGrid
{
    /// <summary>Area of a pivot field.</summary>
    public enum PivotArea { RowArea, ColumnArea, FilterArea, DataArea }
}
