using System;
using System.ComponentModel;
using DevExpress.XtraGrid.Views.Base;

namespace DevExpress.XtraGrid.Views.Layout
{
    /// <summary>A view that shows each row as a card of fields.</summary>
    public class LayoutView : ColumnView
    {
        public LayoutViewOptionsView OptionsView { get; } = new LayoutViewOptionsView();
        public LayoutViewOptionsItemText OptionsItemText { get; } = new LayoutViewOptionsItemText();
        public LayoutViewOptionsHeaderPanel OptionsHeaderPanel { get; } = new LayoutViewOptionsHeaderPanel();
        public LayoutViewCard TemplateCard { get; set; }
        public int CardHorzInterval { get; set; }
        public int CardVertInterval { get; set; }
        public int DetailHeight { get; set; }
    public System.Drawing.Size CardMinSize { get; set; }
    public System.Collections.Generic.List<DevExpress.XtraLayout.BaseLayoutItem> HiddenItems { get; } = new System.Collections.Generic.List<DevExpress.XtraLayout.BaseLayoutItem>();
    }
}
