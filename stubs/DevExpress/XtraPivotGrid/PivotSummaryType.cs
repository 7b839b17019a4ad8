using System;
using System.ComponentModel;

namespace DevExpress.XtraPivotGrid
{
    /// <summary>How a data field is totalled.</summary>
    public enum PivotSummaryType { Sum, Count, Min, Max, Average, StdDev, StdDevp, Var, Varp, Custom }
}
