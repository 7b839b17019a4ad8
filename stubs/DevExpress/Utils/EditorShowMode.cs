using System;
using System.ComponentModel;

namespace DevExpress.Utils
{
    /// <summary>When an in-place editor opens.</summary>
    public enum EditorShowMode { Default, MouseDown, MouseUp, Click, MouseDownFocused }
}
