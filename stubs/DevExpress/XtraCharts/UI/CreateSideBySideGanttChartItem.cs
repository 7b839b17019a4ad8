namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for SideBySideGantt charts.</summary>
    public class CreateSideBySideGanttChartItem : ChartCommandGalleryItem
    {
        public CreateSideBySideGanttChartItem() : base("SideBySideGantt") { }
    }
}
