using System.ComponentModel;

namespace DevExpress.Xpo
{
    // A bindable list of rows of a data view component.
    public class XPDataView : Component
    {
        public XPDataView() { }
        public XPDataView(IContainer container) { container?.Add(this); }
    }
}
