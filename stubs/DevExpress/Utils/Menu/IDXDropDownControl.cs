using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.Utils.Menu
{
    // A drop-down (popup menu, popup control container) a button can open.
    public interface IDXDropDownControl
    {
        void Show(object manager, Control control, Point pos);
        void Hide();
        bool Visible { get; }
    }
}
