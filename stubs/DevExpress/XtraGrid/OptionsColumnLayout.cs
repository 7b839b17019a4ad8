using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid
{
    /// <summary>How restoring a layout treats columns.</summary>
    public class OptionsColumnLayout
    {
        public bool AddNewColumns { get; set; } = true;
        public bool RemoveOldColumns { get; set; } = true;
        public bool StoreAllOptions { get; set; }
        public bool StoreAppearance { get; set; }
    }
}
