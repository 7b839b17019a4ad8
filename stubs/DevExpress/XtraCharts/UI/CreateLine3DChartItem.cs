namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for Line3D charts.</summary>
    public class CreateLine3DChartItem : ChartCommandGalleryItem
    {
        public CreateLine3DChartItem() : base("Line3D") { }
    }
}
