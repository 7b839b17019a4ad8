using System;
using System.ComponentModel;
using DevExpress.Utils;

namespace DevExpress.XtraGrid.Views.Base
{
    /// <summary>Edit form settings.</summary>
    public class ColumnViewOptionsEditForm
    {
        public int EditFormColumnCount { get; set; } = 3;
        public bool StartNewRow { get; set; }
        public DefaultBoolean Visible { get; set; }
        public int VisibleIndex { get; set; }
    }
}
