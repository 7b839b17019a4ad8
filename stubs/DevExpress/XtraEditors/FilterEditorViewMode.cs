using System;
using System.ComponentModel;

namespace DevExpress.XtraEditors
{
    /// <summary>How the filter editor shows.</summary>
    public enum FilterEditorViewMode { Visual, Text, VisualAndText, TextAndVisual }
}
