using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery group of chart kinds (Financial).</summary>
    public class ChartControlCommandGalleryItemGroupFinancial : GalleryItemGroup
    {
    }
}
