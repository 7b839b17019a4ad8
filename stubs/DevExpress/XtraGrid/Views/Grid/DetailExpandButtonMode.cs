using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Grid
{
    /// <summary>When master rows show an expand button.</summary>
    public enum DetailExpandButtonMode { Default, AlwaysEnabled, CheckDefaultDetail, CheckAllDetails }
}
