using System;
using System.ComponentModel;

namespace DevExpress.Data
{
    /// <summary>Sort order of a column.</summary>
    public enum ColumnSortOrder { None, Ascending, Descending }
}
