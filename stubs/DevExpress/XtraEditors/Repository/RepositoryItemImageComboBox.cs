using System;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors.Repository
{
    // Combo box whose items map a value to a description and image.
    public class RepositoryItemImageComboBox : RepositoryItemComboBox
    {
        public new ImageComboBoxItemCollection Items { get; } = new ImageComboBoxItemCollection();
        public object SmallImages { get; set; }
        public object LargeImages { get; set; }
        public DevExpress.Utils.HorzAlignment GlyphAlignment { get; set; }
        public override BaseEdit CreateEditor() { return new ImageComboBoxEdit(); }

        protected override string FormatValue(object editValue)
        {
            var item = Items.GetItem(editValue);
            return item != null ? item.Description : base.FormatValue(editValue);
        }

        public override object ParseEditValue(string text, object oldValue)
        {
            foreach (ImageComboBoxItem i in Items) if (i.Description == text) return i.Value;
            return oldValue;
        }

        public override void Assign(RepositoryItem item)
        {
            base.Assign(item);
            var c = item as RepositoryItemImageComboBox;
            if (c == null) return;
            Items.Clear(); foreach (var i in c.Items.Items) Items.Add(i);
            SmallImages = c.SmallImages; LargeImages = c.LargeImages;
        }
    }
}
