using System;
using System.ComponentModel;

namespace DevExpress.XtraTreeList
{
    /// <summary>Selection settings of a TreeList.</summary>
    public class TreeListOptionsSelection
    {
        public bool MultiSelect { get; set; }
        public bool EnableAppearanceFocusedCell { get; set; } = true;
        public bool EnableAppearanceFocusedRow { get; set; } = true;
    }
}
