namespace DevExpress.XtraCharts.UI
{
    /// <summary>Drop-down of chart CreatePieBaseItem choices.</summary>
    public class CreatePieBaseItem : ChartCommandBarItem
    {
    }
}
