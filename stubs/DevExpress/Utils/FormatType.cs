using System;
using System.ComponentModel;

namespace DevExpress.Utils
{
    /// <summary>Kind of format string.</summary>
    public enum FormatType { None, Numeric, DateTime, Custom }
}
