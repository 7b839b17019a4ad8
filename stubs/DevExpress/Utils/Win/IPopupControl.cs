using System.Windows.Forms;

namespace DevExpress.Utils.Win
{
    // An editor with a popup window.
    public interface IPopupControl
    {
        Form PopupWindow { get; }
    }
}
