/*
 * Holds toolbars as stacked WinForms ToolStrip controls in a Panel, whereas DevExpress bars are
 * drawn by its own controls, not ToolStrips.
 */
using System.Windows.Forms;

namespace DevExpress.XtraBars
{
    // Edge of a form where its BarManager puts toolbars, menu and status bar.
    public class BarDockControl : Panel
    {
        BarManager manager;
        public BarDockControl() { Height = 0; }
        public BarManager Manager
        {
            get { return manager; }
            set { manager = value; if (value != null && !value.DockControls.Contains(this)) value.DockControls.Add(this); }
        }
        public bool IsVertical { get { return Dock == DockStyle.Left || Dock == DockStyle.Right; } }

        /// Stacks the given strips in this control and sizes it to them.
        internal void Place(System.Collections.Generic.IEnumerable<ToolStrip> strips)
        {
            SuspendLayout();
            Controls.Clear();
            int size = 0;
            foreach (var s in strips)
            {
                s.Dock = IsVertical ? DockStyle.Left : Dock == DockStyle.Bottom ? DockStyle.Bottom : DockStyle.Top;
                if (IsVertical) s.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow;
                Controls.Add(s);
                s.BringToFront();
                size += IsVertical ? s.PreferredSize.Width : s.PreferredSize.Height;
            }
            if (!(this is StandaloneBarDockControl) || size > 0) { if (IsVertical) Width = size; else Height = size; }
            ResumeLayout();
        }
    }
}
