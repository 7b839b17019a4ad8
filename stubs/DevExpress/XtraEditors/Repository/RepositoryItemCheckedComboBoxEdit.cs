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
        object dataSource;
        string valueMember = "", displayMember = "";
        bool stale;
        /// A new source (or member) drops the items; GetItems fills them again from its rows.
        public object DataSource { get { return dataSource; } set { if (dataSource != null && value == null) Items.Clear(); dataSource = value; stale = value != null; } }
        public string ValueMember { get { return valueMember; } set { valueMember = value ?? ""; stale = dataSource != null; } }
        public string DisplayMember { get { return displayMember; } set { displayMember = value ?? ""; stale = dataSource != null; } }
        public int DropDownRows { get; set; } = 7;
        public bool AllowMultiSelect { get; set; } = true;
        public EditValueTypeCollection EditValueType { get; set; }
        public event ItemCheckEventHandler ItemCheck;
        public event GetItemEnabledEventHandler GetItemEnabled;
        public override BaseEdit CreateEditor() { return new CheckedComboBoxEdit(); }

        /// The Items list; bound to a DataSource, filled first with an item per row (ValueMember, DisplayMember).
        public List<CheckedListBoxItem> GetItems()
        {
            if (stale)
            {
                stale = false;
                Items.BeginUpdate();
                Items.Clear();
                foreach (var r in DataMember.GetRows(dataSource)) Items.Add(new CheckedListBoxItem(DataMember.GetValue(r, valueMember), Convert.ToString(DataMember.GetValue(r, displayMember))));
                Items.EndUpdate();
            }
            return Items.Items.Cast<CheckedListBoxItem>().ToList();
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
            var on = CheckedBy(editValue, items);
            foreach (var i in items) i.Checked = on.Contains(i);
        }

        /// The items an edit value checks: those checked now when they give that value (values whose
        /// texts are alike stay apart), else those whose values it lists.
        List<CheckedListBoxItem> CheckedBy(object editValue, IList<CheckedListBoxItem> items)
        {
            var now = items.Where(i => i.Checked).ToList();
            if (Text(now.Select(i => i.Value).ToList()) == Text(editValue)) return now;
            var parts = editValue is System.Collections.IEnumerable && !(editValue is string)
                ? ((System.Collections.IEnumerable)editValue).Cast<object>().Select(o => Convert.ToString(o)).ToList()
                : (Convert.ToString(editValue) ?? "").Split(SeparatorChar).Select(s => s.Trim()).Where(s => s.Length > 0).ToList();
            return items.Where(i => parts.Contains(Convert.ToString(i.Value))).ToList();
        }

        string Text(object value)
        {
            if (!(value is System.Collections.IEnumerable) || value is string) return Convert.ToString(value) ?? "";
            return string.Join(SeparatorChar + " ", ((System.Collections.IEnumerable)value).Cast<object>().Select(o => Convert.ToString(o)));
        }

        protected override string FormatValue(object editValue)
        {
            if (editValue == null || editValue == DBNull.Value) return NullText ?? "";
            var texts = CheckedBy(editValue, GetItems()).Select(i => i.ToString()).ToList();
            return texts.Count == 0 ? NullText ?? "" : string.Join(SeparatorChar + " ", texts);
        }
    }
}
