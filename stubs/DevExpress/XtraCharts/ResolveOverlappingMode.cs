using System;
using System.ComponentModel;

namespace DevExpress.XtraCharts
{
    /// <summary>How overlapping labels are resolved.</summary>
    public enum ResolveOverlappingMode { None, Default, HideOverlapped, JustifyAroundPoint, JustifyAllAroundPoint }
}
