namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for Doughnut charts.</summary>
    public class CreateDoughnutChartItem : ChartCommandGalleryItem
    {
        public CreateDoughnutChartItem() : base("Doughnut") { }
    }
}
