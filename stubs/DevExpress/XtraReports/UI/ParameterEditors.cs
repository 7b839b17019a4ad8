using System;
using System.Collections;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraReports.Parameters;

namespace DevExpress.XtraReports.UI
{
    // The plain parameters dialog: one editor per visible parameter; values are read back on OK.
    public static class ParameterEditors
    {
        public static Control Create(Parameter p)
        {
            var t = p.Type ?? typeof(string);
            if (t == typeof(DateTime)) return new DateTimePicker { Value = p.Value is DateTime d ? d : DateTime.Today };
            if (t == typeof(bool)) return new CheckBox { Checked = p.Value is bool b && b };
            // Any type other than DateTime and bool gets a plain text box, and its text is
            // converted back through the type's converter on OK. The real parameters panel picks a
            // typed editor for each parameter type.
            return new TextBox { Text = Convert.ToString(p.Value) };
        }

        static Control LookUp(Parameter p)
        {
            var box = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList };
            if (p.LookUpSettings is StaticListLookUpSettings s) box.Items.AddRange(s.LookUpValues.Cast<object>().ToArray());
            else if (p.LookUpSettings is DynamicListLookUpSettings dyn && dyn.DataSource is IEnumerable list)
                foreach (var item in list)
                    box.Items.Add(new LookUpValue(ReportRenderer.GetMember(item, dyn.ValueMember), Convert.ToString(ReportRenderer.GetMember(item, dyn.DisplayMember))));
            box.SelectedItem = box.Items.Cast<LookUpValue>().FirstOrDefault(v => Equals(v.Value, p.Value));
            return box;
        }

        public static bool ShowDialog(string title, ParameterInfo[] infos)
        {
            using (var form = new Form { Text = title ?? "Parameters", FormBorderStyle = FormBorderStyle.FixedDialog, StartPosition = FormStartPosition.CenterScreen, AutoSize = true, AutoSizeMode = AutoSizeMode.GrowAndShrink })
            {
                var grid = new TableLayoutPanel { ColumnCount = 2, AutoSize = true, Dock = DockStyle.Fill };
                foreach (var info in infos)
                {
                    if (info.Parameter.LookUpSettings != null && info.Editor is TextBox) info.Editor = LookUp(info.Parameter);
                    info.Editor.Width = 220;
                    grid.Controls.Add(new Label { Text = info.Parameter.Description ?? info.Parameter.Name, AutoSize = true });
                    grid.Controls.Add(info.Editor);
                }
                var ok = new Button { Text = "OK", DialogResult = DialogResult.OK };
                var cancel = new Button { Text = "Annuleren", DialogResult = DialogResult.Cancel };
                grid.Controls.Add(ok); grid.Controls.Add(cancel);
                form.Controls.Add(grid); form.AcceptButton = ok; form.CancelButton = cancel;
                if (form.ShowDialog() != DialogResult.OK) return false;
                foreach (var info in infos) info.Parameter.Value = ValueOf(info.Editor, info.Parameter.Type);
                return true;
            }
        }

        static object ValueOf(Control editor, Type type)
        {
            var edit = editor.GetType().GetProperty("EditValue");
            if (edit != null) return edit.GetValue(editor);
            if (editor is CheckBox cb) return cb.Checked;
            if (editor is DateTimePicker dp) return dp.Value.Date;
            if (editor is ComboBox box) return (box.SelectedItem as LookUpValue)?.Value;
            var text = editor.Text;
            return type == null || type == typeof(string) || text == "" ? (object)text : System.ComponentModel.TypeDescriptor.GetConverter(type).ConvertFromString(text);
        }
    }
}
