namespace DevExpress.XtraCharts.UI
{
    /// <summary>Drop-down of chart CreateBarBaseItem choices.</summary>
    public class CreateBarBaseItem : ChartCommandBarItem
    {
    }
}
