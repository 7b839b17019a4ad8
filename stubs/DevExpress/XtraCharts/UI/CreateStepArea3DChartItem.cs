namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for StepArea3D charts.</summary>
    public class CreateStepArea3DChartItem : ChartCommandGalleryItem
    {
        public CreateStepArea3DChartItem() : base("StepArea3D") { }
    }
}
