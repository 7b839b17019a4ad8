using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid
{
    /// <summary>Which settings a saved layout holds, and its version.</summary>
    public class OptionsLayoutGrid
    {
        public string LayoutVersion { get; set; } = "";
        public OptionsColumnLayout Columns { get; } = new OptionsColumnLayout();
        public bool StoreAllOptions { get; set; }
        public bool StoreAppearance { get; set; }
        public bool StoreDataSettings { get; set; } = true;
        public bool StoreVisualOptions { get; set; } = true;
    }
}
