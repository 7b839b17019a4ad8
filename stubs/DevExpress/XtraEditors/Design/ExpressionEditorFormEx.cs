using System;
using System.Collections;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraEditors.Design
{
    // Dialog to write an expression: a memo for the text and a list of the context's columns
    // (double-click puts [Name] into the text). Expression is the memo's text.
    public class ExpressionEditorFormEx : XtraForm
    {
        protected readonly MemoEdit ExpressionMemoEdit = new MemoEdit { Dock = DockStyle.Fill };

        /// <summary>
        /// Unlike the DevExpress expression editor, which also lists functions and operators, this
        /// stub lists only column names and ignores designerHost.
        /// </summary>
        public ExpressionEditorFormEx(object contextInstance, IDesignerHost designerHost)
        {
            Text = "Expression Editor";
            ClientSize = new Size(520, 360);
            StartPosition = FormStartPosition.CenterParent;
            var columns = new ListBox { Dock = DockStyle.Right, Width = 180 };
            foreach (var name in ColumnNames(contextInstance)) columns.Items.Add(name);
            columns.DoubleClick += (s, e) => { if (columns.SelectedItem != null) ExpressionMemoEdit.SelectedText = "[" + columns.SelectedItem + "]"; };
            var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, FlowDirection = FlowDirection.RightToLeft, Height = 34 };
            var cancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel };
            var ok = new Button { Text = "OK", DialogResult = DialogResult.OK };
            buttons.Controls.Add(cancel);
            buttons.Controls.Add(ok);
            AcceptButton = ok; CancelButton = cancel;
            Controls.Add(ExpressionMemoEdit);
            Controls.Add(columns);
            Controls.Add(buttons);
        }

        public string Expression { get { return ExpressionMemoEdit.Text; } }

        static IEnumerable ColumnNames(object context)
        {
            var p = context == null ? null : TypeDescriptor.GetProperties(context).Find("Columns", false);
            var cols = p == null ? null : p.GetValue(context) as IEnumerable;
            if (cols == null) yield break;
            foreach (var c in cols)
            {
                var n = TypeDescriptor.GetProperties(c).Find("FieldName", false) ?? TypeDescriptor.GetProperties(c).Find("Name", false);
                yield return n == null ? Convert.ToString(c) : Convert.ToString(n.GetValue(c));
            }
        }
    }
}
