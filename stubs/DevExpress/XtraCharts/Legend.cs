using System;
using System.ComponentModel;

namespace DevExpress.XtraCharts
{
    /// <summary>The legend of a chart.</summary>
    public class Legend
    {
        public string Name { get; set; }
        public double MaxHorizontalPercentage { get; set; } = 100;
        public double MaxVerticalPercentage { get; set; } = 100;
        public DevExpress.Utils.DefaultBoolean Visibility { get; set; }
    }
}
