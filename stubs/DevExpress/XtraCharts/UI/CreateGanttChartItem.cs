namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for Gantt charts.</summary>
    public class CreateGanttChartItem : ChartCommandGalleryItem
    {
        public CreateGanttChartItem() : base("Gantt") { }
    }
}
