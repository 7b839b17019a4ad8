using System;
using System.Windows.Forms;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Radio buttons for Properties.Items; the value is the chosen item's Value.
    public class RadioGroup : BaseEdit
    {
        readonly TableLayoutPanel panel = new TableLayoutPanel();
        bool hooked;

        public RadioGroup() { Inner = panel; Size = new System.Drawing.Size(100, 96); }
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemRadioGroup(); }
        public new RepositoryItemRadioGroup Properties { get { return (RepositoryItemRadioGroup)base.Properties; } }
        public event EventHandler SelectedIndexChanged { add { Properties.SelectedIndexChanged += value; } remove { Properties.SelectedIndexChanged -= value; } }

        public int SelectedIndex
        {
            get { return Properties.Items.GetItemIndexByValue(EditValue); }
            set { EditValue = value >= 0 && value < Properties.Items.Count ? Properties.Items[value].Value : null; }
        }

        protected override void OnEditValueChanged() { base.OnEditValueChanged(); Properties.RaiseSelectedIndexChanged(this); }

        protected override void UpdateDisplay()
        {
            if (!hooked) { Properties.Items.CollectionChanged += (s, e) => Build(); hooked = true; }
            Build();
        }

        void Build()
        {
            panel.SuspendLayout();
            panel.Controls.Clear();
            var n = Properties.Items.Count;
            var cols = Properties.Columns > 0 ? Properties.Columns : 1;
            panel.ColumnCount = cols;
            panel.RowCount = Math.Max(1, (n + cols - 1) / cols);
            panel.ColumnStyles.Clear();
            for (int c = 0; c < cols; c++) panel.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100f / cols));
            for (int i = 0; i < n; i++)
            {
                var item = Properties.Items[i];
                var index = i;
                var rb = new RadioButton { Text = item.Description, Checked = i == SelectedIndex, Enabled = item.Enabled && !Properties.ReadOnly, Visible = item.Visible, AutoSize = true, AutoCheck = false };
                rb.Click += (s, e) => SetEditValueFromUserAndRedraw(index);
                panel.Controls.Add(rb, i % cols, i / cols);
            }
            panel.ResumeLayout();
        }

        void SetEditValueFromUserAndRedraw(int index) { if (!Properties.ReadOnly) SelectedIndex = index; }
    }
}
