using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    // Saved layouts of a form's controls (sizes and positions) under names.
    public class WorkspaceManager : Component
    {
        readonly Dictionary<string, Dictionary<string, System.Drawing.Rectangle>> workspaces = new Dictionary<string, Dictionary<string, System.Drawing.Rectangle>>();
        public WorkspaceManager() { }
        public WorkspaceManager(IContainer container) { container?.Add(this); }
        public Control TargetControl { get; set; }
        public bool SaveTargetControlSettings { get; set; }
        public IEnumerable<string> Workspaces { get { return workspaces.Keys; } }
        /// <summary>
        /// Stores only the bounds of named direct children, in memory, where the library captures
        /// the layouts of the DevExpress controls on the target.
        /// </summary>
        public void CaptureWorkspace(string name)
        {
            var d = new Dictionary<string, System.Drawing.Rectangle>();
            if (TargetControl != null) foreach (Control c in TargetControl.Controls) if (!string.IsNullOrEmpty(c.Name)) d[c.Name] = c.Bounds;
            workspaces[name] = d;
        }
        public bool ApplyWorkspace(string name)
        {
            Dictionary<string, System.Drawing.Rectangle> d;
            if (TargetControl == null || !workspaces.TryGetValue(name, out d)) return false;
            foreach (Control c in TargetControl.Controls) { System.Drawing.Rectangle r; if (d.TryGetValue(c.Name, out r)) c.Bounds = r; }
            return true;
        }
    }
}
