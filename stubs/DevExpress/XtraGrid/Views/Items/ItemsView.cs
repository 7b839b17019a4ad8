using System;
using System.ComponentModel;
using DevExpress.XtraGrid.Views.Base;

namespace DevExpress.XtraGrid.Views.Items
{
    /// <summary>A view that shows each row as an HTML-templated item.</summary>
    public class ItemsView : ColumnView
    {
        public DevExpress.Utils.Html.HtmlTemplate HtmlTemplate { get; } = new DevExpress.Utils.Html.HtmlTemplate();
        public object HtmlImages { get; set; }
        public int DetailHeight { get; set; }
        public int ViewCaptionHeight { get; set; }
        public event EventHandler<ColumnViewHyperlinkClickEventArgs> HyperlinkClick;
        protected internal void RaiseHyperlinkClick(ColumnViewHyperlinkClickEventArgs e) { HyperlinkClick?.Invoke(this, e); }
    }
}
