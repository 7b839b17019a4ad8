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
        CheckedListBoxControl list;
        System.Collections.Generic.List<CheckedListBoxItem> shown;
        CheckState[] opened;
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemCheckedComboBoxEdit(); }
        public new RepositoryItemCheckedComboBoxEdit Properties { get { return (RepositoryItemCheckedComboBoxEdit)base.Properties; } }
        public event DevExpress.XtraEditors.Controls.ItemCheckEventHandler ItemCheck { add { Properties.ItemCheck += value; } remove { Properties.ItemCheck -= value; } }

        public override object EditValue
        {
            get { return base.EditValue; }
            set
            {
                base.EditValue = value;
                Properties.SetEditValue(value, Properties.Items.Items.Cast<CheckedListBoxItem>().ToList());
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

        // The drop-down is a CheckedListBoxControl over the items themselves (the popup window's
        // ActiveControl, as Popup handlers read it), so their check states are what it shows and sets.
        protected override Control CreatePopupControl()
        {
            shown = Properties.GetItems();
            Properties.SetEditValue(EditValue, shown);
            opened = shown.Select(i => i.CheckState).ToArray();
            list = new CheckedListBoxControl { CheckOnClick = true, CheckMode = Properties.AllowMultiSelect ? CheckMode.Multiple : CheckMode.Single };
            list.Items.AddRange(shown.ToArray());
            list.GetItemEnabled += (s, e) => e.Enabled = e.Enabled && Properties.IsItemEnabled(e.Index, e.Item);
            list.ItemCheck += (s, e) => Properties.RaiseItemCheck(this, e);
            list.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter) ClosePopup(); else if (e.KeyCode == Keys.Escape) CancelPopup(); };
            list.Height = Math.Max(1, Math.Min(shown.Count, Properties.DropDownRows)) * (list.ItemHeight + 2) + 6;
            ((DevExpress.XtraEditors.Popup.CheckedPopupContainerForm)PopupWindow).ActiveControl = list;
            return list;
        }

        // Check states that Popup handlers set on the items show in the open drop-down.
        public override void ShowPopup() { base.ShowPopup(); if (IsPopupOpen) list.Refresh(); }

        protected override object GetPopupValue()
        {
            if (list == null) return EditValue;
            var values = shown.Where(i => i.Checked).Select(i => i.Value);
            return RaiseQueryResultValue(Properties.EditValueType == EditValueTypeCollection.List ? (object)values.ToList() : Join(values));
        }

        protected override void CancelPopupValue()
        {
            if (list != null) for (int i = 0; i < shown.Count; i++) shown[i].CheckState = opened[i];
        }
        public Form PopupWindow { get; } = new DevExpress.XtraEditors.Popup.CheckedPopupContainerForm();
    }
}
