using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Grid
{
    /// <summary>Whether a row is on screen.</summary>
    public enum RowVisibleState { Hidden, Visible, Partially }
}
