using System;
using System.ComponentModel;

namespace DevExpress.XtraCharts
{
    /// <summary>An axis of a diagram.</summary>
    public class AxisBase
    {
        public AxisTitle Title { get; } = new AxisTitle();
        public string VisibleInPanesSerializable { get; set; }
        public bool Visible { get; set; } = true;
    }
}
