using System;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Single-line text editor hosting a TextBox; typed text becomes the value as Properties parse it.
    public class TextEdit : BaseEdit
    {
        readonly TextBox box;

        public TextEdit()
        {
            box = CreateTextBox();
            box.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            box.TextChanged += (s, e) => { if (!InDisplayUpdate && ParseWhileTyping) SetEditValueFromUser(Properties.ParseEditValue(box.Text, EditValue)); };
            box.Leave += (s, e) => UpdateDisplay();
            Inner = box;
            Size = new System.Drawing.Size(100, 20);
        }

        protected virtual TextBox CreateTextBox() { return new TextBoxMaskBox(); }
        /// Whether each keystroke updates the value (else leaving the editor does).
        protected virtual bool ParseWhileTyping { get { return true; } }
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemTextEdit(); }
        public new RepositoryItemTextEdit Properties { get { return (RepositoryItemTextEdit)base.Properties; } }
        protected TextBox TextBox { get { return box; } }

        public override string Text
        {
            get { return box.Focused ? box.Text : DisplayText; }
            set { base.Text = value; }
        }

        public int SelectionStart { get { return box.SelectionStart; } set { box.SelectionStart = value; } }
        public int SelectionLength { get { return box.SelectionLength; } set { box.SelectionLength = value; } }
        public string SelectedText { get { return box.SelectedText; } set { box.SelectedText = value; } }
        public bool CanUndo { get { return box.CanUndo; } }
        public override void SelectAll() { box.SelectAll(); }
        public override void DeselectAll() { box.DeselectAll(); }
        public void Select(int start, int length) { box.Select(start, length); }
        public void ScrollToCaret() { box.ScrollToCaret(); }
        public void Copy() { box.Copy(); }
        public void Paste() { box.Paste(); }
        public void Cut() { box.Cut(); }
        public void Undo() { box.Undo(); }

        protected override void UpdateDisplay()
        {
            var p = Properties;
            box.ReadOnly = p.ReadOnly;
            // If MaxLength is set back to 0, the box keeps its earlier limit in this stub. In
            // DevExpress, 0 means no limit.
            if (p.MaxLength > 0) box.MaxLength = p.MaxLength;
            box.CharacterCasing = p.CharacterCasing;
            // Turning UseSystemPasswordChar off, or setting PasswordChar back to '\0', leaves the
            // box masked in this stub. DevExpress follows the current settings.
            if (p.UseSystemPasswordChar) box.UseSystemPasswordChar = true;
            else if (p.PasswordChar != '\0') box.PasswordChar = p.PasswordChar;
            if (InDisplayUpdate) return;
            InDisplayUpdate = true;
            try
            {
                var text = box.Focused && p.EditFormat.FormatType != FormatType.None ? p.EditFormat.GetDisplayText(EditValue) : DisplayText;
                if (box.Text != text) box.Text = text;
            }
            finally { InDisplayUpdate = false; }
        }
    }
}
