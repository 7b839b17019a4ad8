using System.Windows.Forms;

namespace DevExpress.XtraEditors.Popup
{
    // Popup window of a CheckedComboBoxEdit; the stand-in shows its list in a drop-down, so this window holds no list control.
    public class CheckedPopupContainerForm : Form
    {
    }
}
