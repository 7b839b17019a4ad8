using System;
using System.ComponentModel;

namespace DevExpress.XtraCharts
{
    /// <summary>The plot area of a chart.</summary>
    public class Diagram
    {
    }
}
