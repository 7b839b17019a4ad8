using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Base
{
    /// <summary>When scroll bars show.</summary>
    public enum ScrollVisibility { Never, Always, Auto, Horizontal, Vertical }
}
