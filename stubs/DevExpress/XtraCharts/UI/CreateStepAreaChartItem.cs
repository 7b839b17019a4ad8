namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for StepArea charts.</summary>
    public class CreateStepAreaChartItem : ChartCommandGalleryItem
    {
        public CreateStepAreaChartItem() : base("StepArea") { }
    }
}
