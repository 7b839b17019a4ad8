using System.Collections.Generic;

namespace DevExpress.XtraBars.Docking2010.Views.Tabbed
{
    // Node of a tabbed view's layout tree.
    public class DockingContainer
    {
        public DocumentGroup Element { get; set; }
        public List<DockingContainer> Nodes { get; } = new List<DockingContainer>();
    }
}
