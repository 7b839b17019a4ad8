using System;
using System.ComponentModel;

namespace DevExpress.XtraCharts
{
    /// <summary>The value axis.</summary>
    public class AxisY : AxisBase
    {
    }
}
