using System;
using System.ComponentModel;

namespace DevExpress.XtraTreeList
{
    /// <summary>Context menus a TreeList offers.</summary>
    public class TreeListOptionsMenu
    {
        public bool EnableColumnMenu { get; set; } = true;
        public bool EnableFooterMenu { get; set; } = true;
        public bool EnableNodeMenu { get; set; } = true;
        public bool ShowExpandCollapseItems { get; set; } = true;
    }
}
