using System;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Time editor: the value is a DateTime whose time part is edited.
    public class TimeEdit : ButtonEdit
    {
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemTimeEdit(); }
        public new RepositoryItemTimeEdit Properties { get { return (RepositoryItemTimeEdit)base.Properties; } }
        public DateTime Time
        {
            get { return EditValue is DateTime ? (DateTime)EditValue : EditValue is TimeSpan ? DateTime.MinValue + (TimeSpan)EditValue : DateTime.MinValue; }
            set { EditValue = value; }
        }
    }
}
