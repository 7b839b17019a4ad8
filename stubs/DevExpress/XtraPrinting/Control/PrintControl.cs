using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraPrinting.Control
{
    // Shows the plain document of a printing system (its pages' text).
    public class PrintControl : UserControl
    {
        readonly TextBox view = new TextBox { Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Both, WordWrap = false, Dock = DockStyle.Fill, BackColor = Color.White, Font = new Font(FontFamily.GenericMonospace, 9f) };
        PrintingSystem printingSystem;

        public PrintControl() { Controls.Add(view); DockManager = new DevExpress.XtraBars.Docking.DockManager { Form = this }; }

        // The manager of the control's side panels.
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public DevExpress.XtraBars.Docking.DockManager DockManager { get; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public PrintingSystem PrintingSystem
        {
            get { return printingSystem; }
            set
            {
                if (printingSystem != null) printingSystem.DocumentChanged -= Refill;
                printingSystem = value;
                if (printingSystem != null) printingSystem.DocumentChanged += Refill;
                Refill(this, EventArgs.Empty);
            }
        }

        public System.Windows.Forms.Control ViewControl => view;

        void Refill(object sender, EventArgs e)
        {
            var text = printingSystem == null ? "" : printingSystem.Text;
            view.Text = text.Replace("\r\n", "\n").Replace("\f", "\n\n").Replace("\n", "\r\n");
        }
    }
}
