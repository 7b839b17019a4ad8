using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Text editor whose drop-down is a multi-line text box.
    public class MemoExEdit : PopupBaseEdit
    {
        TextBox memo;
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemMemoExEdit(); }
        public new RepositoryItemMemoExEdit Properties { get { return (RepositoryItemMemoExEdit)base.Properties; } }
        protected override Control CreatePopupControl()
        {
            memo = new TextBox { Multiline = true, ScrollBars = ScrollBars.Vertical, Text = System.Convert.ToString(EditValue), Size = new System.Drawing.Size(System.Math.Max(Width, 200), 120), ReadOnly = Properties.ReadOnly };
            return memo;
        }
        protected override object GetPopupValue() { return memo == null ? EditValue : memo.Text; }
    }
}
