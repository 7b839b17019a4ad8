using System;
using System.ComponentModel;

namespace DevExpress.XtraCharts
{
    /// <summary>Kind of fill.</summary>
    public enum FillMode { Empty, Solid, Gradient, Hatch }
}
