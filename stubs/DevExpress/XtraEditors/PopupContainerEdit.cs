using System;
using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Drop-down editor showing Properties.PopupControl; QueryResultValue gives the value on close
    // and QueryDisplayText the text.
    public class PopupContainerEdit : PopupBaseEdit
    {
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemPopupContainerEdit(); }
        public new RepositoryItemPopupContainerEdit Properties { get { return (RepositoryItemPopupContainerEdit)base.Properties; } }
        public event QueryResultValueEventHandler QueryResultValue;
        public event QueryDisplayTextEventHandler QueryDisplayText;

        protected override Control CreatePopupControl()
        {
            var c = Properties.PopupControl;
            if (c != null) { c.OwnerEdit = this; c.Visible = true; }
            return c;
        }

        protected override object GetPopupValue() { return RaiseQueryResultValue(EditValue); }

        /// Lets QueryResultValue handlers choose the value the closed drop-down gives.
        protected object RaiseQueryResultValue(object value)
        {
            var e = new QueryResultValueEventArgs(value);
            QueryResultValue?.Invoke(this, e);
            return e.Value;
        }

        public override string DisplayText
        {
            get
            {
                var text = base.DisplayText;
                if (QueryDisplayText == null) return text;
                var e = new QueryDisplayTextEventArgs(EditValue, text);
                QueryDisplayText(this, e);
                return e.DisplayText;
            }
        }
    }

    public class QueryResultValueEventArgs : EventArgs
    {
        public QueryResultValueEventArgs(object value) { Value = value; }
        public object Value { get; set; }
    }
    public delegate void QueryResultValueEventHandler(object sender, QueryResultValueEventArgs e);

    public class QueryDisplayTextEventArgs : EventArgs
    {
        public QueryDisplayTextEventArgs(object editValue, string displayText) { EditValue = editValue; DisplayText = displayText; }
        public object EditValue { get; private set; }
        public string DisplayText { get; set; }
    }
    public delegate void QueryDisplayTextEventHandler(object sender, QueryDisplayTextEventArgs e);
}
