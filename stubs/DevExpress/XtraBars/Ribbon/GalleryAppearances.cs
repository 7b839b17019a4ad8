using DevExpress.Utils;

namespace DevExpress.XtraBars.Ribbon
{
    public class GalleryAppearances
    {
        public BarItemAppearances ItemCaptionAppearance { get; } = new BarItemAppearances();
        public BarItemAppearances ItemDescriptionAppearance { get; } = new BarItemAppearances();
        public AppearanceObject GroupCaption { get; } = new AppearanceObject();
        public AppearanceObject FilterPanelCaption { get; } = new AppearanceObject();
    }
}
