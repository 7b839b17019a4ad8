using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Grid
{
    /// <summary>How columns are best-fitted.</summary>
    public enum GridBestFitMode { Default, Fast, Full }
}
