using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Columns
{
    /// <summary>Filter settings of a column.</summary>
    public class OptionsColumnFilter
    {
        public AutoFilterCondition AutoFilterCondition { get; set; }
        public FilterPopupMode FilterPopupMode { get; set; }
        public bool AllowFilter { get; set; } = true;
        public bool AllowAutoFilter { get; set; } = true;
        public bool ImmediateUpdateAutoFilter { get; set; } = true;
        public DevExpress.Utils.DefaultBoolean FilterBySortField { get; set; }
        public bool ShowEmptyDateFilter { get; set; }
    public DevExpress.Utils.DefaultBoolean AllowFilterModeChanging { get; set; }
    public ExcelFilterDefaultTab PopupExcelFilterDefaultTab { get; set; }
    }
}
