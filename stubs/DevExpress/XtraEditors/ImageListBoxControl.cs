using System.Collections;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors
{
    public class ImageListBoxControl : BaseListBoxControl
    {
        public ImageListBoxControl() { Items.CollectionChanged += (s, e) => Fill(); }
        public ImageListBoxItemCollection Items { get; } = new ImageListBoxItemCollection();
        public object ImageList { get; set; }
        public DevExpress.Utils.DefaultBoolean ShowToolTipForTrimmedText { get; set; }
        protected override IList UnboundItems() { return new ArrayList(Items); }
    }
}
