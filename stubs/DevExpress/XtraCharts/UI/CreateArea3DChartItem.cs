namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for Area3D charts.</summary>
    public class CreateArea3DChartItem : ChartCommandGalleryItem
    {
        public CreateArea3DChartItem() : base("Area3D") { }
    }
}
