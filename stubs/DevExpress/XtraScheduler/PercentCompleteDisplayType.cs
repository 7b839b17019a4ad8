using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>How progress shows.</summary>
    public enum PercentCompleteDisplayType { None, BarAndNumber, Bar, Number, EndCoordinate }
}
