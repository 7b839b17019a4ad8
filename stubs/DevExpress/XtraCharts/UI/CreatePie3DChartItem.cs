namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for Pie3D charts.</summary>
    public class CreatePie3DChartItem : ChartCommandGalleryItem
    {
        public CreatePie3DChartItem() : base("Pie3D") { }
    }
}
