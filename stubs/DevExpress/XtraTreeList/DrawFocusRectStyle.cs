using System;
using System.ComponentModel;

namespace DevExpress.XtraTreeList
{
    /// <summary>How focus is drawn in a TreeList.</summary>
    public enum DrawFocusRectStyle { None, CellFocus, RowFocus, RowFullFocus }
}
