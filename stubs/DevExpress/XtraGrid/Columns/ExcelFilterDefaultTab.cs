using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Columns
{
    /// <summary>First tab of the Excel-style filter.</summary>
    public enum ExcelFilterDefaultTab { Default, Values, Filters }
}
