using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Layout
{
    /// <summary>Where cards align.</summary>
    public enum CardsAlignment { Near, Center, Far }
}
