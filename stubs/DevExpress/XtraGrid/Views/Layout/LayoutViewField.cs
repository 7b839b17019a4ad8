using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Layout
{
    /// <summary>The field of a card that shows a layout view column.</summary>
    public class LayoutViewField : DevExpress.XtraLayout.LayoutControlItem
    {
        public int EditorPreferredWidth { get; set; }
        public string FieldName { get; set; }
    }
}
