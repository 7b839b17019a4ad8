namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for FullStackedLine3D charts.</summary>
    public class CreateFullStackedLine3DChartItem : ChartCommandGalleryItem
    {
        public CreateFullStackedLine3DChartItem() : base("FullStackedLine3D") { }
    }
}
