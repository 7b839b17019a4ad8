using System;
using System.ComponentModel;

namespace DevExpress.XtraCharts
{
    /// <summary>Kind of axis scale.</summary>
    public enum ScaleType { Auto, Qualitative, Numerical, DateTime, TimeSpan }
}
