using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid
{
    /// <summary>What a column sorts by.</summary>
    public enum ColumnSortMode { Default, Value, DisplayText, Custom }
}
