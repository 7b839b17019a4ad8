namespace DevExpress.XtraCharts.UI
{
    /// <summary>Drop-down of chart CreateLineBaseItem choices.</summary>
    public class CreateLineBaseItem : ChartCommandBarItem
    {
    }
}
