using System;
using System.ComponentModel;
using DevExpress.Utils;

namespace DevExpress.XtraGrid.Columns
{
    /// <summary>How a column shows in the edit form.</summary>
    public class OptionsColumnEditForm
    {
        public DefaultBoolean Visible { get; set; }
        public int VisibleIndex { get; set; }
        public bool StartNewRow { get; set; }
        public int ColumnSpan { get; set; }
    }
}
