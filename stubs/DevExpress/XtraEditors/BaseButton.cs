using System.Windows.Forms;

namespace DevExpress.XtraEditors
{
    // Base of the push buttons (SimpleButton); a Windows Forms button.
    public class BaseButton : Button
    {
    }
}
