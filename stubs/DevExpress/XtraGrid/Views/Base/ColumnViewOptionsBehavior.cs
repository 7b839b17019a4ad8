using System;
using System.ComponentModel;
using DevExpress.Utils;

namespace DevExpress.XtraGrid.Views.Base
{
    /// <summary>Editing behaviour of a view.</summary>
    public class ColumnViewOptionsBehavior
    {
        public bool Editable { get; set; } = true;
        public bool ReadOnly { get; set; }
        public DefaultBoolean AllowAddRows { get; set; }
        public DefaultBoolean AllowDeleteRows { get; set; }
        public bool AllowIncrementalSearch { get; set; }
        public bool AutoExpandAllGroups { get; set; }
        public bool AutoPopulateColumns { get; set; } = true;
        public bool AutoSelectAllInEditor { get; set; } = true;
        public bool KeepFocusedRowOnUpdate { get; set; } = true;
        public bool AllowPanCards { get; set; }
        public bool AllowExpandCollapse { get; set; } = true;
        public bool AllowRuntimeCustomization { get; set; } = true;
        public bool ApplyBestFitOnFieldDragging { get; set; }
        public bool PopulateServiceColumns { get; set; }
        public ScrollVisibility ScrollVisibility { get; set; }
        public DevExpress.XtraGrid.Views.Tile.TileViewEditingMode EditingMode { get; set; }
        public DevExpress.Utils.EditorShowMode EditorShowMode { get; set; }
    }
}
