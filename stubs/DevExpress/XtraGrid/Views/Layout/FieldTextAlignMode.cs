using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Layout
{
    /// <summary>How field captions align.</summary>
    public enum FieldTextAlignMode { AlignInGroups, AlignInLayoutControl, AutoSize, CustomSize }
}
