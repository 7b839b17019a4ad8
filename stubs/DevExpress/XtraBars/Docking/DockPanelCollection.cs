using System.Collections.ObjectModel;

namespace DevExpress.XtraBars.Docking
{
    // The root panels a designer registers with AddRange; removing one takes the panel off its form.
    public class DockPanelCollection : Collection<DockPanel>
    {
        public void AddRange(DockPanel[] panels) { foreach (var p in panels) Add(p); }

        protected override void RemoveItem(int index)
        {
            var panel = this[index];
            base.RemoveItem(index);
            panel.Parent?.Controls.Remove(panel);
        }
    }
}
