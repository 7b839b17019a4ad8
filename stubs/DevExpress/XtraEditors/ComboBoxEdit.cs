using System;
using System.Windows.Forms;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Combo box: the value is one of Properties.Items (or typed text when the text editor is on).
    public class ComboBoxEdit : PopupBaseAutoSearchEdit
    {
        int lastIndex = -1;
        ListBox list;

        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemComboBox(); }
        public new RepositoryItemComboBox Properties { get { return (RepositoryItemComboBox)base.Properties; } }
        public event EventHandler SelectedIndexChanged { add { Properties.SelectedIndexChanged += value; } remove { Properties.SelectedIndexChanged -= value; } }
        public event EventHandler SelectedValueChanged { add { Properties.SelectedValueChanged += value; } remove { Properties.SelectedValueChanged -= value; } }

        /// Index of the value among the items, -1 when it is none of them.
        public virtual int SelectedIndex
        {
            get { return ItemValues().IndexOf(EditValue); }
            set { var items = ItemValues(); EditValue = value >= 0 && value < items.Count ? items[value] : null; }
        }
        public virtual object SelectedItem { get { return SelectedIndex < 0 ? null : Properties.Items[SelectedIndex]; } set { EditValue = value; } }

        protected virtual System.Collections.IList ItemValues() { return new System.Collections.ArrayList(Properties.Items); }
        protected virtual string ItemText(int index) { return Convert.ToString(Properties.Items[index]); }

        protected override void OnEditValueChanged()
        {
            base.OnEditValueChanged();
            var i = SelectedIndex;
            if (i != lastIndex) { lastIndex = i; RaiseSelectedIndexChanged(); }
        }
        protected virtual void RaiseSelectedIndexChanged() { Properties.RaiseSelectedIndexChanged(this); }

        protected override Control CreatePopupControl()
        {
            list = new ListBox { BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle, IntegralHeight = false };
            var n = ItemValues().Count;
            for (int i = 0; i < n; i++) list.Items.Add(ItemText(i));
            list.SelectedIndex = SelectedIndex < n ? SelectedIndex : -1;
            list.Height = Math.Max(1, Math.Min(n, Properties.DropDownRows)) * list.ItemHeight + 4;
            list.MouseClick += (s, e) => ClosePopup();
            list.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter) ClosePopup(); else if (e.KeyCode == Keys.Escape) CancelPopup(); };
            return list;
        }

        protected override object GetPopupValue()
        {
            var items = ItemValues();
            return list != null && list.SelectedIndex >= 0 && list.SelectedIndex < items.Count ? items[list.SelectedIndex] : EditValue;
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.Handled || IsPopupOpen || e.Alt || Properties.ReadOnly) return;
            var n = ItemValues().Count;
            if (e.KeyCode == Keys.Down && SelectedIndex < n - 1) { SelectedIndex++; e.Handled = true; }
            else if (e.KeyCode == Keys.Up && SelectedIndex > 0) { SelectedIndex--; e.Handled = true; }
        }

        protected override void UpdateDisplay()
        {
            base.UpdateDisplay();
            // Without its text editor a combo box still shows the chosen item's text; it is picked from the list only.
            if (Properties.TextEditStyle == TextEditStyles.HideTextEditor) { TextBox.Visible = true; TextBox.ReadOnly = true; }
            TextBox.Click -= OpenOnClick;
            if (Properties.TextEditStyle != TextEditStyles.Standard) TextBox.Click += OpenOnClick;
        }
        void OpenOnClick(object sender, EventArgs e) { if (!Properties.ReadOnly) ShowPopup(); }
    }
}
