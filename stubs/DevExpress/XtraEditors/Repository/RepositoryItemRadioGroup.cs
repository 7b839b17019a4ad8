using System;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemRadioGroup : RepositoryItem
    {
        public RadioGroupItemCollection Items { get; } = new RadioGroupItemCollection();
        public int Columns { get; set; }
        public ItemsLayout ItemsLayout { get; set; }
        public bool EnableFocusRect { get; set; }
        public DevExpress.Utils.HorzAlignment GlyphAlignment { get; set; }
        public event EventHandler SelectedIndexChanged;
        public override BaseEdit CreateEditor() { return new RadioGroup(); }

        protected override string FormatValue(object editValue)
        {
            var i = Items.GetItemIndexByValue(editValue);
            return i < 0 ? base.FormatValue(editValue) : Items[i].Description;
        }
        protected internal void RaiseSelectedIndexChanged(object sender) { SelectedIndexChanged?.Invoke(sender, EventArgs.Empty); }
    }
}
