namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for Area charts.</summary>
    public class CreateAreaChartItem : ChartCommandGalleryItem
    {
        public CreateAreaChartItem() : base("Area") { }
    }
}
