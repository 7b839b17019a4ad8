namespace DevExpress.XtraCharts.UI
{
    /// <summary>Drop-down of chart CreateRotatedBarBaseItem choices.</summary>
    public class CreateRotatedBarBaseItem : ChartCommandBarItem
    {
    }
}
