using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.XtraBars.Docking
{
    // Dock panels of a form: AddPanel docks a new panel at an edge; Panels lists them all.
    public class DockManager : Component, ISupportInitialize
    {
        public DockManager() { }
        public DockManager(IContainer container) { container?.Add(this); }
        public ContainerControl Form { get; set; }
        public List<string> TopZIndexControls { get; } = new List<string>();
        public bool DockModeVS { get; set; }
        public DockingOptions DockingOptions { get; } = new DockingOptions();
        public IEnumerable<DockPanel> Panels { get { return Form == null ? Enumerable.Empty<DockPanel>() : All(Form); } }
        public DockPanelCollection RootPanels { get; } = new DockPanelCollection();
        public DockPanel ActivePanel { get; set; }
        /// Panel layouts are not kept between runs here.
        public void SaveLayoutToRegistry(string path) { }
        /// Auto-hide strips the designer registers (they sit in the form's controls).
        public List<AutoHideContainer> AutoHideContainers { get; } = new List<AutoHideContainer>();
        public object MenuManager { get; set; }
        public string LayoutVersion { get; set; }
        public int DockModeVS2005FadeSpeed { get; set; }
        public int DockModeVS2005FadeFramesCount { get; set; }
        public DockPanel this[string text] { get { return Panels.FirstOrDefault(p => p.Text == text || p.Name == text); } }

        static IEnumerable<DockPanel> All(Control c)
        {
            foreach (Control child in c.Controls)
            {
                var p = child as DockPanel;
                if (p != null) yield return p;
                foreach (var x in All(child)) yield return x;
            }
        }

        public DockPanel AddPanel(DockingStyle dock)
        {
            var p = new DockPanel { Dock = dock, DockManager = this, ID = Guid.NewGuid() };
            p.Controls.Add(new ControlContainer());
            Form?.Controls.Add(p);
            return p;
        }
        public void RemovePanel(DockPanel panel) { panel.Parent?.Controls.Remove(panel); }
        public void BeginInit() { }
        public void EndInit() { foreach (var p in Panels) p.DockManager = this; }
        /// <summary>
        /// Empty here, so nothing is batched; DevExpress holds panel layout updates until
        /// EndUpdate.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { }
    }
}
