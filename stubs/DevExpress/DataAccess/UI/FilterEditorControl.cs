using System;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraFilterEditor;

namespace DevExpress.DataAccess.UI
{
    // Edits a filter expression as text; SourceControl is the object whose fields the filter uses.
    public class FilterEditorControl : UserControl
    {
        readonly TextBox box = new TextBox { Multiline = true, Dock = DockStyle.Fill, ScrollBars = ScrollBars.Vertical };
        public FilterEditorControl() { Controls.Add(box); box.TextChanged += (s, e) => FilterChanged?.Invoke(this, EventArgs.Empty); }
        public string FilterString { get { return box.Text; } set { box.Text = value ?? ""; } }
        public object SourceControl { get; set; }
        public FilterEditorActiveView ActiveView { get; set; }
        public bool UseMenuForOperandsAndOperators { get; set; }
        public Color AppearanceEmptyValueColor { get; set; }
        public Color AppearanceFieldNameColor { get; set; }
        public Color AppearanceGroupOperatorColor { get; set; }
        public Color AppearanceOperatorColor { get; set; }
        public Color AppearanceValueColor { get; set; }
        public event EventHandler FilterChanged;
    }
}
