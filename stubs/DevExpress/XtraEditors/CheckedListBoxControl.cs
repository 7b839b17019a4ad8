using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // List with check boxes. Unbound, CheckedItems are the checked CheckedListBoxItems; bound to a
    // DataSource, they are the checked rows (CheckMember, when set, holds each row's state).
    public class CheckedListBoxControl : BaseListBoxControl
    {
        readonly HashSet<int> boundChecked = new HashSet<int>();
        bool syncing;

        public CheckedListBoxControl() : base(new CheckedListBox())
        {
            Items.CollectionChanged += (s, e) => Fill();
            Box.ItemCheck += OnBoxItemCheck;
        }

        CheckedListBox Box { get { return (CheckedListBox)List; } }
        public CheckedListBoxItemCollection Items { get; } = new CheckedListBoxItemCollection();
        public new event DevExpress.XtraEditors.Controls.ItemCheckEventHandler ItemCheck;
        public event ItemCheckingEventHandler ItemChecking;
        public event GetItemEnabledEventHandler GetItemEnabled;
        public bool CheckOnClick { get { return Box.CheckOnClick; } set { Box.CheckOnClick = value; } }
        public string CheckMember { get; set; } = "";
        public bool ReadOnly { get; set; }
        public bool IncrementalSearch { get; set; }
        public CheckMode CheckMode { get; set; }
        public System.Collections.Generic.List<DevExpress.XtraEditors.TableLayout.ItemTemplateBase> Templates { get; } = new System.Collections.Generic.List<DevExpress.XtraEditors.TableLayout.ItemTemplateBase>();
        public CheckStyles CheckStyle { get; set; }
        public DevExpress.Utils.HorzAlignment GlyphAlignment { get; set; }
        protected override IList UnboundItems() { return new ArrayList(Items); }

        public IList CheckedItems { get { var n = ItemCount; return Enumerable.Range(0, n).Where(GetItemChecked).Select(GetItem).ToList(); } }
        public IList<int> CheckedIndices { get { var n = ItemCount; return Enumerable.Range(0, n).Where(GetItemChecked).ToList(); } }

        public CheckState GetItemCheckState(int index)
        {
            if (DataSource == null) return index >= 0 && index < Items.Count ? Items[index].CheckState : CheckState.Unchecked;
            if (!string.IsNullOrEmpty(CheckMember)) return Convert.ToBoolean(DataMember.GetValue(GetItem(index), CheckMember) ?? false) ? CheckState.Checked : CheckState.Unchecked;
            return boundChecked.Contains(index) ? CheckState.Checked : CheckState.Unchecked;
        }
        public bool GetItemChecked(int index) { return GetItemCheckState(index) == CheckState.Checked; }
        public void SetItemChecked(int index, bool value) { SetItemCheckState(index, value ? CheckState.Checked : CheckState.Unchecked); }

        /// Sets an item's state, asking ItemChecking first and reporting ItemCheck after.
        public void SetItemCheckState(int index, CheckState state)
        {
            var old = GetItemCheckState(index);
            if (old == state || index < 0 || index >= ItemCount) return;
            if (!IsItemEnabled(index)) { Show(index); return; }
            var c = new ItemCheckingEventArgs(index, state, old);
            ItemChecking?.Invoke(this, c);
            if (c.Cancel) { Show(index); return; }
            if (CheckMode == CheckMode.Single && c.NewValue == CheckState.Checked)
                for (int i = 0; i < ItemCount; i++) if (i != index && GetItemChecked(i)) SetItemChecked(i, false);
            if (DataSource == null) Items[index].CheckState = c.NewValue;
            else if (!string.IsNullOrEmpty(CheckMember)) DataMember.SetValue(GetItem(index), CheckMember, c.NewValue == CheckState.Checked);
            else if (c.NewValue == CheckState.Checked) boundChecked.Add(index); else boundChecked.Remove(index);
            Show(index);
            ItemCheck?.Invoke(this, new DevExpress.XtraEditors.Controls.ItemCheckEventArgs(index, c.NewValue));
        }
        /// Whether an item may change: its own Enabled, then GetItemEnabled handlers.
        public bool IsItemEnabled(int index)
        {
            var item = GetItem(index);
            var lbi = item as CheckedListBoxItem;
            var e = new GetItemEnabledEventArgs(index, item) { Enabled = lbi == null || lbi.Enabled };
            GetItemEnabled?.Invoke(this, e);
            return e.Enabled;
        }
        public void CheckAll() { for (int i = 0; i < ItemCount; i++) SetItemChecked(i, true); }
        public void UnCheckAll() { for (int i = 0; i < ItemCount; i++) SetItemChecked(i, false); }

        void Show(int index)
        {
            if (index >= Box.Items.Count) return;
            syncing = true;
            try { Box.SetItemCheckState(index, GetItemCheckState(index)); } finally { syncing = false; }
        }

        void OnBoxItemCheck(object sender, System.Windows.Forms.ItemCheckEventArgs e)
        {
            if (syncing) return;
            if (ReadOnly) { e.NewValue = e.CurrentValue; return; }
            var index = e.Index;
            var state = e.NewValue;
            e.NewValue = e.CurrentValue;
            BeginInvokeIfCreated(() => SetItemCheckState(index, state));
        }

        void BeginInvokeIfCreated(Action a) { if (IsHandleCreated) BeginInvoke(a); else a(); }

        public override string GetItemText(int index)
        {
            var item = GetItem(index);
            return Templates.Count > 0 && !(item is CheckedListBoxItem) ? Templates[0].GetText(item) : base.GetItemText(index);
        }

        protected override void AfterFill()
        {
            syncing = true;
            try { for (int i = 0; i < Box.Items.Count; i++) Box.SetItemCheckState(i, GetItemCheckState(i)); } finally { syncing = false; }
        }
    }
}
