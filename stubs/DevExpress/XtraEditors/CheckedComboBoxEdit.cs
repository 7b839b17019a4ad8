using System;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Combo with check boxes: the value lists the checked items' values separated by SeparatorChar.
    public class CheckedComboBoxEdit : PopupContainerEdit, DevExpress.Utils.Win.IPopupControl
    {
        CheckedListBox list;
        System.Collections.Generic.List<CheckedListBoxItem> shown;
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemCheckedComboBoxEdit(); }
        public new RepositoryItemCheckedComboBoxEdit Properties { get { return (RepositoryItemCheckedComboBoxEdit)base.Properties; } }
        public event DevExpress.XtraEditors.Controls.ItemCheckEventHandler ItemCheck { add { Properties.ItemCheck += value; } remove { Properties.ItemCheck -= value; } }

        public override object EditValue
        {
            get { return base.EditValue; }
            set
            {
                base.EditValue = value;
                if (Properties.DataSource == null) Properties.SetEditValue(value, Properties.Items.Items.Cast<CheckedListBoxItem>().ToList());
            }
        }

        public void CheckAll() { SetAll(true); }
        public void UnCheckAll() { SetAll(false); }
        void SetAll(bool check)
        {
            var items = Properties.GetItems();
            EditValue = check ? Join(items.Select(i => i.Value)) : "";
        }

        /// Sets the value from the check states of Properties.Items.
        public void RefreshEditValue() { EditValue = Join(Properties.Items.Items.Cast<CheckedListBoxItem>().Where(i => i.Checked).Select(i => i.Value)); }
        public void SetEditValue(object value) { EditValue = value; }

        string Join(System.Collections.Generic.IEnumerable<object> values) { return string.Join(Properties.SeparatorChar + " ", values.Select(v => Convert.ToString(v))); }

        protected override Control CreatePopupControl()
        {
            shown = Properties.GetItems();
            Properties.SetEditValue(EditValue, shown);
            list = new CheckedListBox { CheckOnClick = true, IntegralHeight = false, BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle };
            for (int i = 0; i < shown.Count; i++) list.Items.Add(shown[i].ToString(), shown[i].Checked);
            list.ItemCheck += (s, e) =>
            {
                if (!shown[e.Index].Enabled || !Properties.IsItemEnabled(e.Index, shown[e.Index])) { e.NewValue = e.CurrentValue; return; }
                if (!Properties.AllowMultiSelect && e.NewValue == CheckState.Checked)
                    for (int j = 0; j < list.Items.Count; j++) if (j != e.Index && list.GetItemChecked(j)) list.SetItemChecked(j, false);
                Properties.RaiseItemCheck(this, new DevExpress.XtraEditors.Controls.ItemCheckEventArgs(e.Index, e.NewValue));
            };
            list.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter) ClosePopup(); else if (e.KeyCode == Keys.Escape) CancelPopup(); };
            list.Height = Math.Max(1, Math.Min(shown.Count, Properties.DropDownRows)) * (list.ItemHeight + 2) + 6;
            return list;
        }

        protected override object GetPopupValue()
        {
            if (list == null) return EditValue;
            var values = Enumerable.Range(0, shown.Count).Where(i => list.GetItemChecked(i)).Select(i => shown[i].Value);
            if (Properties.DataSource == null) for (int i = 0; i < shown.Count; i++) shown[i].Checked = list.GetItemChecked(i);
            return RaiseQueryResultValue(Properties.EditValueType == EditValueTypeCollection.List ? (object)values.ToList() : Join(values));
        }
        public Form PopupWindow { get; } = new DevExpress.XtraEditors.Popup.CheckedPopupContainerForm();
    }
}
