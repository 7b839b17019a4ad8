namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for CylinderBar3D charts.</summary>
    public class CreateCylinderBar3DChartItem : ChartCommandGalleryItem
    {
        public CreateCylinderBar3DChartItem() : base("CylinderBar3D") { }
    }
}
