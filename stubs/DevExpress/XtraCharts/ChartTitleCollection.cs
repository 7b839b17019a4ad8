using System;
using System.ComponentModel;
using System.Collections.ObjectModel;

namespace DevExpress.XtraCharts
{
    /// <summary>The titles of a chart.</summary>
    public class ChartTitleCollection : Collection<ChartTitle>
    {
    }
}
