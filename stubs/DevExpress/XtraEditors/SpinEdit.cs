using System;
using System.Collections.Generic;
using System.Windows.Forms;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Number editor: Value is a decimal kept within Properties' bounds; up/down buttons, arrow keys
    // and the mouse wheel step it by Increment.
    public class SpinEdit : BaseSpinEdit
    {
        static readonly EditorButton up = new EditorButton(ButtonPredefines.SpinUp), down = new EditorButton(ButtonPredefines.SpinDown);

        public SpinEdit() { base.EditValue = 0m; }
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemSpinEdit(); }
        public new RepositoryItemSpinEdit Properties { get { return (RepositoryItemSpinEdit)base.Properties; } }

        public decimal Value
        {
            get { return EditValue == null ? 0m : Convert.ToDecimal(EditValue); }
            set { EditValue = Properties.CheckValue(value); }
        }

        public override object EditValue
        {
            get { return base.EditValue; }
            set
            {
                if (value is string) value = Properties.ParseEditValue((string)value, base.EditValue);
                else if (value != null && value != DBNull.Value && !(value is decimal)) value = Convert.ToDecimal(value);
                base.EditValue = value;
            }
        }

        protected override IEnumerable<EditorButton> DisplayButtons()
        {
            foreach (var b in Properties.Buttons) if (b.Kind != ButtonPredefines.Ellipsis && b.Kind != ButtonPredefines.Combo) yield return b;
            yield return down;
            yield return up;
        }

        protected override void OnEditorButtonClick(EditorButton button)
        {
            if (button == up) Step(1);
            else if (button == down) Step(-1);
            else base.OnEditorButtonClick(button);
        }

        void Step(int sign) { if (!Properties.ReadOnly) Value = Properties.CheckValue(Value + sign * Properties.Increment); }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.Handled) return;
            if (e.KeyCode == Keys.Up) { Step(1); e.Handled = true; }
            else if (e.KeyCode == Keys.Down) { Step(-1); e.Handled = true; }
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            if (Properties.AllowMouseWheel != DevExpress.Utils.DefaultBoolean.False && Focused) Step(Math.Sign(e.Delta));
        }
    }
}
