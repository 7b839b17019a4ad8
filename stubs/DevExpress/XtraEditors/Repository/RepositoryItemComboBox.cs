using System;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors.Repository
{
    // Combo box settings: a list of items to choose from.
    public class RepositoryItemComboBox : RepositoryItemPopupBaseAutoSearchEdit
    {
        public ComboBoxItemCollection Items { get; } = new ComboBoxItemCollection();
        public int DropDownRows { get; set; } = 7;
        public int DropDownItemHeight { get; set; }
        public bool Sorted { get; set; }
        public bool AutoComplete { get; set; } = true;
        public bool CycleOnDblClick { get; set; } = true;
        public bool UseCtrlScroll { get; set; }
        public HighlightStyle HighlightedItemStyle { get; set; }
        public event EventHandler SelectedIndexChanged;
        public event EventHandler SelectedValueChanged;
        public override BaseEdit CreateEditor() { return new ComboBoxEdit(); }

        public override void Assign(RepositoryItem item)
        {
            base.Assign(item);
            var c = item as RepositoryItemComboBox;
            if (c == null) return;
            Items.Clear(); foreach (var i in c.Items.Items) Items.Add(i);
            SelectedIndexChanged = c.SelectedIndexChanged; SelectedValueChanged = c.SelectedValueChanged;
        }

        public override object ParseEditValue(string text, object oldValue)
        {
            foreach (var i in Items.Items) if (Convert.ToString(i) == text) return i;
            return base.ParseEditValue(text, oldValue);
        }

        protected internal void RaiseSelectedIndexChanged(object sender) { SelectedIndexChanged?.Invoke(sender, EventArgs.Empty); SelectedValueChanged?.Invoke(sender, EventArgs.Empty); }
    }
}
