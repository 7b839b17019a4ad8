using System.Windows.Forms;

namespace DevExpress.XtraEditors
{
    // The text box inside a TextEdit; its Parent is the editor.
    public class TextBoxMaskBox : TextBox
    {
    }
}
