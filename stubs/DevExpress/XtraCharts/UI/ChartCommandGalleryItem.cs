using System;
using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>A gallery item that switches the chart's series to one view kind.</summary>
    public class ChartCommandGalleryItem : GalleryItem
    {
        protected ChartCommandGalleryItem(string viewName)
        {
            ViewType v;
            if (Enum.TryParse(viewName, out v)) ViewType = v;
            Caption = viewName;
        }
        public ViewType? ViewType { get; private set; }

        /// <summary>Changes the template and every series of the chart to this item's view kind.</summary>
        public void Apply(ChartControl chart)
        {
            if (chart == null || ViewType == null) return;
            chart.SeriesTemplate.ChangeView(ViewType.Value);
            foreach (var s in chart.Series) s.ChangeView(ViewType.Value);
            chart.Invalidate();
        }
    }
}
