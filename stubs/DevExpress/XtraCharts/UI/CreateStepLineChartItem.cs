namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for StepLine charts.</summary>
    public class CreateStepLineChartItem : ChartCommandGalleryItem
    {
        public CreateStepLineChartItem() : base("StepLine") { }
    }
}
