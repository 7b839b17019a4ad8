using System.Windows.Forms;

namespace DevExpress.XtraEditors
{
    // Panel shown as the drop-down of a PopupContainerEdit.
    public class PopupContainerControl : Panel
    {
        public PopupContainerEdit OwnerEdit { get; internal set; }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel(null);
    }
}
