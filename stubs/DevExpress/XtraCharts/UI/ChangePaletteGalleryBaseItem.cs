namespace DevExpress.XtraCharts.UI
{
    /// <summary>Drop-down of chart ChangePaletteGalleryBaseItem choices.</summary>
    public class ChangePaletteGalleryBaseItem : ChartCommandBarItem
    {
    }
}
