using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Base
{
    /// <summary>Print settings of a view.</summary>
    public class ColumnViewOptionsPrint
    {
        public bool PrintDetails { get; set; }
        public bool PrintHeader { get; set; } = true;
        public bool AutoWidth { get; set; } = true;
    }
}
