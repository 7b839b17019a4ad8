using System.Collections.Generic;
using System.ComponentModel;

namespace DevExpress.XtraBars.Docking2010.Views.Tabbed
{
    public class DocumentGroup : Component, ISupportInitialize
    {
        public DocumentGroup() { }
        public DocumentGroup(IContainer container) { container?.Add(this); }
        public DocumentGroupItems Items { get; } = new DocumentGroupItems();
        public void BeginInit() { }
        public void EndInit() { }
    }
}
