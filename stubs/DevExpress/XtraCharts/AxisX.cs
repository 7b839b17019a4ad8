using System;
using System.ComponentModel;

namespace DevExpress.XtraCharts
{
    /// <summary>The argument axis.</summary>
    public class AxisX : AxisBase
    {
    }
}
