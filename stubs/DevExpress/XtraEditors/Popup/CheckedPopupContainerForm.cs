using System.Windows.Forms;

namespace DevExpress.XtraEditors.Popup
{
    // Popup window of a CheckedComboBoxEdit; the stand-in shows its list in a drop-down, and this
    // window's ActiveControl is that list (a CheckedListBoxControl) while it is open.
    public class CheckedPopupContainerForm : Form
    {
        public new Control ActiveControl { get; set; }
    }
}
