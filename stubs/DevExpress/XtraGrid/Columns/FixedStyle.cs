using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Columns
{
    /// <summary>Side a column is anchored to.</summary>
    public enum FixedStyle { None, Left, Right }
}
