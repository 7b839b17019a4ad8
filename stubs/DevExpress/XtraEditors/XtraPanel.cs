using System.Windows.Forms;

namespace DevExpress.XtraEditors
{
    public class XtraPanel : Panel
    {
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel(null);
    }
}
