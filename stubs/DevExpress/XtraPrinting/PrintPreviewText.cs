using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraPrinting
{
    // The plain preview: a window showing a document's text, with a print button.
    public static class PrintPreviewText
    {
        public static Form CreateForm(PrintingSystem ps)
        {
            var form = new Form { Text = "Afdrukvoorbeeld", Size = new Size(800, 900), StartPosition = FormStartPosition.CenterScreen };
            var box = new TextBox { Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Both, Dock = DockStyle.Fill, Font = new Font(FontFamily.GenericMonospace, 9f), Text = ps.Text.Replace("\f", "\r\n\r\n").Replace("\r\n", "\n").Replace("\n", "\r\n") };
            var print = new Button { Text = "Afdrukken", Dock = DockStyle.Top };
            print.Click += (s, e) => ps.Print();
            form.Controls.Add(box); form.Controls.Add(print);
            return form;
        }

        public static DialogResult Show(PrintingSystem ps)
        {
            using (var f = CreateForm(ps)) return f.ShowDialog();
        }
    }
}
