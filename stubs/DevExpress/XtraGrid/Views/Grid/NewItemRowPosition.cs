using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Grid
{
    /// <summary>Where the new item row shows.</summary>
    public enum NewItemRowPosition { None, Top, Bottom }
}
