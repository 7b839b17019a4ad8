using System;
using System.ComponentModel;

namespace DevExpress.XtraCharts
{
    /// <summary>A chart title.</summary>
    public class ChartTitle
    {
        public string Text { get; set; }
    }
}
