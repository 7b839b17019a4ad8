using System;
using System.ComponentModel;
using DevExpress.Utils;

namespace DevExpress.XtraGrid.Views.Base
{
    /// <summary>Context menus a view offers.</summary>
    public class ColumnViewOptionsMenu
    {
        public bool EnableColumnMenu { get; set; } = true;
        public bool EnableFooterMenu { get; set; } = true;
        public bool EnableFormatRulesMenu { get; set; }
        public bool EnableHeaderAreaMenu { get; set; } = true;
        public DefaultBoolean ShowAddNewSummaryItem { get; set; }
        public bool ShowConditionalFormattingItem { get; set; }
        public bool ShowExpandCollapseItems { get; set; } = true;
        public bool ShowGroupSummaryEditorItem { get; set; }
    }
}
