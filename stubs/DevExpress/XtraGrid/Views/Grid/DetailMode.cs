using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Grid
{
    /// <summary>How detail views show.</summary>
    public enum DetailMode { Default, Classic, Embedded }
}
