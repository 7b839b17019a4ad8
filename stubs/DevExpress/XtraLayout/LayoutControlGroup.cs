using System;
using System.ComponentModel;
using System.Collections.Generic;

namespace DevExpress.XtraLayout
{
    /// <summary>A group of layout items.</summary>
    public class LayoutControlGroup : BaseLayoutItem
    {
        public List<BaseLayoutItem> Items { get; } = new List<BaseLayoutItem>();
    }
}
