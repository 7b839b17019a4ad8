namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for Doughnut3D charts.</summary>
    public class CreateDoughnut3DChartItem : ChartCommandGalleryItem
    {
        public CreateDoughnut3DChartItem() : base("Doughnut3D") { }
    }
}
