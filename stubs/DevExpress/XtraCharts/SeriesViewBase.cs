using System;
using System.ComponentModel;

namespace DevExpress.XtraCharts
{
    /// <summary>How a series is drawn.</summary>
    public class SeriesViewBase
    {
        public System.Drawing.Color Color { get; set; }
        /// <summary>The view for a kind: stacked bar kinds get a stacked view, other bar kinds a bar view.</summary>
        internal static SeriesViewBase Create(ViewType type)
        {
            var name = type.ToString();
            if (name.Contains("Stacked") && name.Contains("Bar")) return new SideBySideStackedBarSeriesView();
            if (name.Contains("Bar")) return new SideBySideBarSeriesView();
            return new SeriesViewBase();
        }
    }
}
