using System.Collections.Generic;
using System.ComponentModel;

namespace DevExpress.XtraBars.Docking2010.Views.Tabbed
{
    public class TabbedView : BaseView
    {
        public TabbedView() { }
        public TabbedView(IContainer container) : base(container) { }
        /// <summary>
        /// Not shown here; DevExpress shows each group as its own tab set.
        /// </summary>
        public List<DocumentGroup> DocumentGroups { get; } = new List<DocumentGroup>();
        public DocumentGroupProperties DocumentGroupProperties { get; } = new DocumentGroupProperties();
        public DockingContainer RootContainer { get; } = new DockingContainer();
        public DevExpress.Utils.DefaultBoolean EnableFreeLayoutMode { get; set; }
    }
}
