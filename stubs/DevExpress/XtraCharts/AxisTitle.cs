using System;
using System.ComponentModel;

namespace DevExpress.XtraCharts
{
    /// <summary>The title of an axis.</summary>
    public class AxisTitle
    {
        public string Text { get; set; }
        public DevExpress.Utils.DefaultBoolean Visibility { get; set; }
    }
}
