using DevExpress.Utils;

namespace DevExpress.XtraTab
{
    // Appearances of a tab page's header and client area.
    public class PageAppearance
    {
        public AppearanceObject Header { get; } = new AppearanceObject();
    }
}
