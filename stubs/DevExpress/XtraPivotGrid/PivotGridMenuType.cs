using System;
using System.ComponentModel;

namespace DevExpress.XtraPivotGrid
{
    /// <summary>Kind of pivot grid context menu.</summary>
    public enum PivotGridMenuType { Header, HeaderArea, FieldValue, Cell }
}
