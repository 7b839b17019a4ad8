using System;
using System.ComponentModel;

namespace DevExpress.XtraCharts
{
    /// <summary>How the chart background is filled.</summary>
    public class RectangleFillStyle
    {
        public FillMode FillMode { get; set; }
    }
}
