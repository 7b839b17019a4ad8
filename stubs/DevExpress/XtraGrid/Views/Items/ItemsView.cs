using System;
using System.ComponentModel;
using DevExpress.XtraGrid.Views.Base;

namespace DevExpress.XtraGrid.Views.Items
{
    /// <summary>A view that shows each row as an HTML-templated item.</summary>
    public class ItemsView : ColumnView
    {
        public event EventHandler<ColumnViewHyperlinkClickEventArgs> HyperlinkClick;
        protected internal void RaiseHyperlinkClick(ColumnViewHyperlinkClickEventArgs e) { HyperlinkClick?.Invoke(this, e); }
    }
}
