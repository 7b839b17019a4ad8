using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid
{
    /// <summary>What a column filters by.</summary>
    public enum ColumnFilterMode { Value, DisplayText }
}
