using System.Windows.Forms;

namespace DevExpress.XtraBars.Docking
{
    // Edge strip holding auto-hidden dock panels.
    public class AutoHideContainer : Panel
    {
        public AutoHideContainer() { Width = 0; }
        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            var p = e.Control as DockPanel;
            if (p == null || Parent == null) return;
            Controls.Remove(p);
            // Docked open here, unlike DevExpress auto-hide tabs.
            p.Dock = p.SavedDock == DockingStyle.Float ? DockingStyle.Right : p.SavedDock;
            Parent.Controls.Add(p);
        }
    }
}
