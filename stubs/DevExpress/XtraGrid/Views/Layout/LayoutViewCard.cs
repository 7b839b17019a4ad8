using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Layout
{
    /// <summary>The card template of a layout view.</summary>
    public class LayoutViewCard : DevExpress.XtraLayout.LayoutControlGroup
    {
        public DevExpress.XtraLayout.OptionsItemText OptionsItemText { get; } = new DevExpress.XtraLayout.OptionsItemText();
        public DevExpress.Utils.GroupElementLocation HeaderButtonsLocation { get; set; }
    }
}
