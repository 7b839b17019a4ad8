using System;
using System.ComponentModel;

namespace DevExpress.XtraCharts
{
    /// <summary>Bars of several series side by side.</summary>
    public class SideBySideBarSeriesView : BarSeriesView
    {
    }
}
