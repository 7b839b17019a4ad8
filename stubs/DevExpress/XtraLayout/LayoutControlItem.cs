using System;
using System.ComponentModel;

namespace DevExpress.XtraLayout
{
    /// <summary>An item of a layout: a control with its caption.</summary>
    public class LayoutControlItem : BaseLayoutItem
    {
        public System.Windows.Forms.Control Control { get; set; }
    }
}
