using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // List of items (or of DataSource rows shown by DisplayMember) in a hosted Windows Forms list box.
    public class BaseListBoxControl : Control, ISupportInitialize
    {
        protected readonly ListBox List;
        object dataSource;
        bool filling;

        public BaseListBoxControl() : this(new ListBox()) { }
        protected BaseListBoxControl(ListBox list)
        {
            List = list;
            List.Dock = DockStyle.Fill;
            List.IntegralHeight = false;
            List.SelectedIndexChanged += (s, e) => { if (!filling) { SelectedIndexChanged?.Invoke(this, e); SelectedValueChanged?.Invoke(this, e); } };
            List.DoubleClick += (s, e) => OnDoubleClick(e);
            List.Click += (s, e) => OnClick(e);
            List.MouseUp += (s, e) => OnMouseUp(e);
            List.MouseDown += (s, e) => OnMouseDown(e);
            List.KeyDown += (s, e) => OnKeyDown(e);
            Controls.Add(List);
            Size = new System.Drawing.Size(120, 95);
        }

        public event EventHandler SelectedIndexChanged;
        public event EventHandler SelectedValueChanged;
        public event EventHandler DataSourceChanged;
        public object DataSource { get { return dataSource; } set { dataSource = value; Fill(); DataSourceChanged?.Invoke(this, EventArgs.Empty); } }
        public string ValueMember { get; set; } = "";
        public string DisplayMember { get; set; } = "";
        public int ItemHeight { get { return List.ItemHeight; } set { if (value > 0) List.ItemHeight = value; } }
        /// <summary>
        /// HotTrackItems is only stored in this stub and changes nothing shown; in DevExpress it
        /// makes the list highlight the item under the mouse.
        /// </summary>
        public bool HotTrackItems { get; set; }
        public DevExpress.Utils.DefaultBoolean ShowToolTipForTrimmedText { get; set; }
        public bool MultiColumn { get { return List.MultiColumn; } set { List.MultiColumn = value; } }
        public SelectionMode SelectionMode { get { return List.SelectionMode; } set { List.SelectionMode = value; } }
        /// <summary>
        /// SortOrder is only stored in this stub, and Fill adds items in their source order; the
        /// DevExpress list box sorts its items by this setting.
        /// </summary>
        public SortOrder SortOrder { get; set; }
        public DevExpress.XtraEditors.Controls.BorderStyles BorderStyle { get; set; }
        public DevExpress.Utils.AppearanceObject Appearance { get; } = new DevExpress.Utils.AppearanceObject();
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel(null);
        public int ItemCount { get { return Entries().Count; } }

        public int SelectedIndex { get { return List.SelectedIndex; } set { List.SelectedIndex = value < List.Items.Count ? value : -1; } }
        public object SelectedItem { get { var i = SelectedIndex; return i < 0 ? null : GetItem(i); } set { SelectedIndex = Entries().IndexOf(value); } }
        public object SelectedValue
        {
            get { return SelectedIndex < 0 ? null : GetItemValue(SelectedIndex); }
            set { var n = ItemCount; for (int i = 0; i < n; i++) if (DataMember.KeyEquals(GetItemValue(i), value)) { SelectedIndex = i; return; } SelectedIndex = -1; }
        }
        public IList SelectedItems { get { return List.SelectedIndices.Cast<int>().Select(GetItem).ToList(); } }
        public int[] SelectedIndices { get { return List.SelectedIndices.Cast<int>().ToArray(); } }

        /// Items shown: the DataSource rows when set, else the unbound items.
        protected virtual IList Entries() { return dataSource != null ? DataMember.GetRows(dataSource) : UnboundItems(); }
        protected virtual IList UnboundItems() { return new object[0]; }
        public object GetItem(int index) { var e = Entries(); return index >= 0 && index < e.Count ? e[index] : null; }
        public virtual object GetItemValue(int index)
        {
            var item = GetItem(index);
            var lbi = item as DevExpress.XtraEditors.Controls.ListBoxItem;
            return lbi != null ? lbi.Value : DataMember.GetValue(item, ValueMember);
        }
        public virtual string GetItemText(int index)
        {
            var item = GetItem(index);
            if (item == null || item is DevExpress.XtraEditors.Controls.ListBoxItem || string.IsNullOrEmpty(DisplayMember)) return Convert.ToString(item);
            return Convert.ToString(DataMember.GetValue(item, DisplayMember));
        }
        public void SetSelected(int index, bool value) { List.SetSelected(index, value); }
        public void UnSelectAll() { List.ClearSelected(); }
        public int IndexFromPoint(System.Drawing.Point p) { return List.IndexFromPoint(p); }
        public void BeginInit() { }
        public void EndInit() { Fill(); }
        public override void Refresh() { Fill(); base.Refresh(); }
        public void BeginUpdate() { List.BeginUpdate(); }
        public void EndUpdate() { List.EndUpdate(); Fill(); }

        /// Rebuilds the shown list from the items.
        protected void Fill()
        {
            filling = true;
            try
            {
                var sel = List.SelectedIndex;
                List.BeginUpdate();
                List.Items.Clear();
                var n = Entries().Count;
                for (int i = 0; i < n; i++) List.Items.Add(GetItemText(i));
                AfterFill();
                if (sel >= 0 && sel < n) List.SelectedIndex = sel;
                List.EndUpdate();
            }
            finally { filling = false; }
        }
        protected virtual void AfterFill() { }
    }
}
