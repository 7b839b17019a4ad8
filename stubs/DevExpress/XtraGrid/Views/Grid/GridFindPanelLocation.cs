using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Grid
{
    /// <summary>Where the find panel shows.</summary>
    public enum GridFindPanelLocation { Default, Panel, GroupPanel }
}
