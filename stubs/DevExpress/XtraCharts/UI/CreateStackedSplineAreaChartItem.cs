namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for StackedSplineArea charts.</summary>
    public class CreateStackedSplineAreaChartItem : ChartCommandGalleryItem
    {
        public CreateStackedSplineAreaChartItem() : base("StackedSplineArea") { }
    }
}
