using System;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraWaitForm
{
    // Base of a "please wait" form: a caption and a description under it.
    public class WaitForm : DevExpress.XtraEditors.XtraForm
    {
        public WaitForm()
        {
            FormBorderStyle = FormBorderStyle.FixedSingle; ControlBox = false; StartPosition = FormStartPosition.CenterScreen; ShowInTaskbar = false;
            ClientSize = new Size(246, 73);
        }
        public virtual void SetCaption(string caption) { foreach (var p in PanelsOf(this)) p.Caption = caption; }
        public virtual void SetDescription(string description) { foreach (var p in PanelsOf(this)) p.Description = description; }
        public virtual void ProcessCommand(Enum cmd, object arg) { }

        static System.Collections.Generic.IEnumerable<ProgressPanel> PanelsOf(Control c)
        {
            foreach (Control child in c.Controls)
            {
                var p = child as ProgressPanel;
                if (p != null) yield return p;
                foreach (var x in PanelsOf(child)) yield return x;
            }
        }
    }
}
