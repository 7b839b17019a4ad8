namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for StepLine3D charts.</summary>
    public class CreateStepLine3DChartItem : ChartCommandGalleryItem
    {
        public CreateStepLine3DChartItem() : base("StepLine3D") { }
    }
}
