using System.Windows.Forms;

namespace DevExpress.XtraBars.Ribbon
{
    // Status bar of a ribbon form, showing its item links.
    public class RibbonStatusBar : StatusStrip
    {
        public RibbonStatusBar()
        {
            SizingGrip = false;
            Dock = DockStyle.Bottom;
            ItemLinks = new BarItemLinkCollection(this);
            // Unlike the DevExpress status bar, which is not a WinForms StatusStrip, this stub
            // clears its strip items on every link change and has BarRenderer fill them again.
            ItemLinks.CollectionChanged += (s, e) => { Items.Clear(); BarRenderer.Fill(Items, ItemLinks, BarRenderer.Place.Status); };
        }
        public RibbonControl Ribbon { get; set; }
        public BarItemLinkCollection ItemLinks { get; private set; }
    }
}
