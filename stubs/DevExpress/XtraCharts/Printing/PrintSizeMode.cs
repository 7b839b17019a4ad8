using System;
using System.ComponentModel;

namespace DevExpress.XtraCharts.Printing
{
    /// <summary>How a chart is sized when printed.</summary>
    public enum PrintSizeMode { None, Stretch, Zoom }
}
