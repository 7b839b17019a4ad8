using System.ComponentModel;

namespace DevExpress.XtraLayout.Converter
{
    // Design-time helper; does nothing at run time.
    public class LayoutConverter : Component
    {
        public LayoutConverter() { }
        public LayoutConverter(IContainer container) { container?.Add(this); }
    }
}
