using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraEditors
{
    // Asks for one line of text; OK gives the text typed, Cancel an empty string.
    public static class XtraInputBox
    {
        public static string Show(string prompt, string title, string defaultResponse)
        {
            // A plain Windows Forms dialog with a fixed Cancel caption, where DevExpress shows a
            // skinned, localized one.
            using (var form = new Form { Text = title, FormBorderStyle = FormBorderStyle.FixedDialog, MinimizeBox = false, MaximizeBox = false, StartPosition = FormStartPosition.CenterParent, ClientSize = new Size(400, 100) })
            {
                var label = new Label { Text = prompt, Location = new Point(12, 12), AutoSize = true };
                var box = new TextBox { Text = defaultResponse ?? "", Location = new Point(12, 36), Width = 376 };
                var ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Location = new Point(232, 66) };
                var cancel = new Button { Text = "Annuleren", DialogResult = DialogResult.Cancel, Location = new Point(313, 66) };
                form.Controls.AddRange(new Control[] { label, box, ok, cancel });
                form.AcceptButton = ok; form.CancelButton = cancel;
                return form.ShowDialog() == DialogResult.OK ? box.Text : string.Empty;
            }
        }
    }
}
