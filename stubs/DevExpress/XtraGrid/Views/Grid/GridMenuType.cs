using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Grid
{
    /// <summary>Kind of grid context menu.</summary>
    public enum GridMenuType { User, Summary, Column, Group, Row, AutoFilter }
}
