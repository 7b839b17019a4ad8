using System;
using System.ComponentModel;

namespace DevExpress.Utils
{
    /// <summary>True, False or the control's default.</summary>
    public enum DefaultBoolean { True, False, Default }
}
