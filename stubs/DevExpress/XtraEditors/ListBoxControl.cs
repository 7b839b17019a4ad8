using System.Collections;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors
{
    public class ListBoxControl : BaseListBoxControl
    {
        public ListBoxControl() { Items.CollectionChanged += (s, e) => Fill(); }
        public ComboBoxItemCollection Items { get; } = new ComboBoxItemCollection();
        protected override IList UnboundItems() { return new ArrayList(Items); }
    }
}
