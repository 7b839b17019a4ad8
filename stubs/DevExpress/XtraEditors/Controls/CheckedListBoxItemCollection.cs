using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.XtraEditors.Controls
{
    public class CheckedListBoxItemCollection : ComboBoxItemCollection, IEnumerable<CheckedListBoxItem>
    {
        public new CheckedListBoxItem this[int index] { get { return (CheckedListBoxItem)base[index]; } set { base[index] = value; } }
        public CheckedListBoxItem this[object value] { get { return All.FirstOrDefault(i => Equals(i.Value, value)); } }
        IEnumerable<CheckedListBoxItem> All { get { return InnerList.Cast<CheckedListBoxItem>(); } }
        public void AddRange(CheckedListBoxItem[] items) { base.AddRange(items); }
        public int Add(object value, string description) { return Add(new CheckedListBoxItem(value, description)); }
        public int Add(object value, bool isChecked) { return Add(new CheckedListBoxItem(value, isChecked)); }
        public int Add(object value, string description, CheckState state, bool enabled) { return Add(new CheckedListBoxItem(value, description, state, enabled)); }
        public new int Add(object item) { return base.Add(item as CheckedListBoxItem ?? new CheckedListBoxItem(item)); }
        IEnumerator<CheckedListBoxItem> IEnumerable<CheckedListBoxItem>.GetEnumerator() { return All.GetEnumerator(); }
        public List<object> GetCheckedValues() { return All.Where(i => i.Checked).Select(i => i.Value).ToList(); }
    }
}
