using System.Collections;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Combo box whose value is the Value of the chosen ImageComboBoxItem.
    public class ImageComboBoxEdit : ComboBoxEdit
    {
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemImageComboBox(); }
        public new RepositoryItemImageComboBox Properties { get { return (RepositoryItemImageComboBox)base.Properties; } }

        protected override IList ItemValues()
        {
            var a = new ArrayList();
            foreach (ImageComboBoxItem i in Properties.Items) a.Add(i.Value);
            return a;
        }
        protected override string ItemText(int index) { return Properties.Items[index].Description; }

        public override int SelectedIndex
        {
            get { var item = Properties.Items.GetItem(EditValue); return item == null ? -1 : Properties.Items.IndexOf(item); }
            set { EditValue = value >= 0 && value < Properties.Items.Count ? Properties.Items[value].Value : null; }
        }
        public override object SelectedItem { get { return Properties.Items.GetItem(EditValue); } set { var i = value as ImageComboBoxItem; EditValue = i == null ? value : i.Value; } }
    }
}
