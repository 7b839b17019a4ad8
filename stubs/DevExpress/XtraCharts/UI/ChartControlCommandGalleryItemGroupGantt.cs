using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery group of chart kinds (Gantt).</summary>
    public class ChartControlCommandGalleryItemGroupGantt : GalleryItemGroup
    {
    }
}
