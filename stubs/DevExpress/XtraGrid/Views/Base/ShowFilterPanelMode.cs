using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Base
{
    /// <summary>When the filter panel shows.</summary>
    public enum ShowFilterPanelMode { Default, ShowAlways, Never }
}
