using System;
using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Several values in one editor: typed text is split at the separators into tokens (each
    // checked by ValidateToken when not a known token) and the value lists the token values.
    public class TokenEdit : PopupBaseEdit
    {
        CheckedListBox list;
        public TokenEdit()
        {
            // Typed text becomes tokens only when the text box loses focus in this stub.
            // DevExpress turns text into a token as soon as a separator is typed.
            TextBox.Leave += (s, e) => { EditValue = Properties.ParseEditValue(TextBox.Text, EditValue); };
        }
        protected override bool ParseWhileTyping { get { return false; } }
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemTokenEdit(); }
        public new RepositoryItemTokenEdit Properties { get { return (RepositoryItemTokenEdit)base.Properties; } }
        public event TokenEditValidateTokenEventHandler ValidateToken { add { Properties.ValidateToken += value; } remove { Properties.ValidateToken -= value; } }

        public override object EditValue
        {
            get { return base.EditValue; }
            set { base.EditValue = value is string && ((string)value).Length == 0 ? null : value; }
        }

        protected override void UpdateDisplay()
        {
            if (TextBox.Focused) return;
            base.UpdateDisplay();
        }

        protected override Control CreatePopupControl()
        {
            if (Properties.Tokens.Count == 0) return null;
            var current = Properties.ParseTokens(this, Properties.GetDisplayText(EditValue));
            list = new CheckedListBox { CheckOnClick = true, IntegralHeight = false, Height = Math.Min(Properties.Tokens.Count, 10) * 18 + 6 };
            foreach (var t in Properties.Tokens) list.Items.Add(t.Description, current.Contains(t.Value));
            return list;
        }

        protected override object GetPopupValue()
        {
            if (list == null) return EditValue;
            var values = new System.Collections.Generic.List<string>();
            for (int i = 0; i < list.Items.Count; i++) if (list.GetItemChecked(i)) values.Add(Convert.ToString(Properties.Tokens[i].Value));
            return string.Join(Properties.GetSeparators()[0] + " ", values);
        }
    }
}
