using System;
using System.Collections.Generic;
using System.Linq;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors.Repository
{
    public enum EditValueTypeCollection { CSV, List }

    // Checked combo: the value is the checked items' values joined by SeparatorChar.
    public class RepositoryItemCheckedComboBoxEdit : RepositoryItemPopupContainerEdit
    {
        public CheckedListBoxItemCollection Items { get; } = new CheckedListBoxItemCollection();
        public char SeparatorChar { get; set; } = ',';
        public bool SelectAllItemVisible { get; set; } = true;
        public string SelectAllItemCaption { get; set; } = "(Select All)";
        public object DataSource { get; set; }
        public string ValueMember { get; set; } = "";
        public string DisplayMember { get; set; } = "";
        public int DropDownRows { get; set; } = 7;
        public bool AllowMultiSelect { get; set; } = true;
        public EditValueTypeCollection EditValueType { get; set; }
        public event ItemCheckEventHandler ItemCheck;
        public event GetItemEnabledEventHandler GetItemEnabled;
        public override BaseEdit CreateEditor() { return new CheckedComboBoxEdit(); }

        /// Items from DataSource when it is set, else the Items list.
        public List<CheckedListBoxItem> GetItems()
        {
            if (DataSource == null) return Items.Items.Cast<CheckedListBoxItem>().ToList();
            return DataMember.GetRows(DataSource).Cast<object>().Select(r => new CheckedListBoxItem(DataMember.GetValue(r, ValueMember), Convert.ToString(DataMember.GetValue(r, DisplayMember)))).ToList();
        }

        public bool IsItemEnabled(int index, object item)
        {
            var e = new GetItemEnabledEventArgs(index, item);
            GetItemEnabled?.Invoke(OwnerEdit ?? (object)this, e);
            return e.Enabled;
        }

        protected internal void RaiseItemCheck(object sender, ItemCheckEventArgs e) { ItemCheck?.Invoke(sender, e); }

        public object GetCheckedItems()
        {
            var values = Items.Items.Cast<CheckedListBoxItem>().Where(i => i.Checked).Select(i => i.Value).ToList();
            if (EditValueType == EditValueTypeCollection.List) return values;
            return string.Join(SeparatorChar + " ", values.Select(v => Convert.ToString(v)));
        }

        /// Checks the items whose values the edit value lists.
        public void SetEditValue(object editValue, IList<CheckedListBoxItem> items)
        {
            var parts = editValue is System.Collections.IEnumerable && !(editValue is string)
                ? ((System.Collections.IEnumerable)editValue).Cast<object>().Select(o => Convert.ToString(o)).ToList()
                : (Convert.ToString(editValue) ?? "").Split(SeparatorChar).Select(s => s.Trim()).Where(s => s.Length > 0).ToList();
            foreach (var i in items) i.Checked = parts.Contains(Convert.ToString(i.Value));
        }

        protected override string FormatValue(object editValue)
        {
            if (editValue == null || editValue == DBNull.Value) return NullText ?? "";
            var items = GetItems();
            SetEditValue(editValue, items);
            var texts = items.Where(i => i.Checked).Select(i => i.ToString()).ToList();
            return texts.Count == 0 ? NullText ?? "" : string.Join(SeparatorChar + " ", texts);
        }
    }
}
