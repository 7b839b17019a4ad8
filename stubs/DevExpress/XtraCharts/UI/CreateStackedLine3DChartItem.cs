namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for StackedLine3D charts.</summary>
    public class CreateStackedLine3DChartItem : ChartCommandGalleryItem
    {
        public CreateStackedLine3DChartItem() : base("StackedLine3D") { }
    }
}
