using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Columns
{
    /// <summary>Kind of filter drop-down of a column.</summary>
    public enum FilterPopupMode { Default, List, CheckedList, Date, DateSmart, DateAlt, Excel }
}
