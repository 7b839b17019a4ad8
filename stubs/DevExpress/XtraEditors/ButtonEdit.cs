using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Text editor with the buttons of Properties.Buttons beside the text; a click raises ButtonClick.
    public class ButtonEdit : TextEdit
    {
        readonly Panel strip = new Panel { Dock = DockStyle.Right, Width = 0 };
        bool buttonsHooked;

        public ButtonEdit()
        {
            Controls.Add(strip);
        }

        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemButtonEdit(); }
        public new RepositoryItemButtonEdit Properties { get { return (RepositoryItemButtonEdit)base.Properties; } }
        public event ButtonPressedEventHandler ButtonClick { add { Properties.ButtonClick += value; } remove { Properties.ButtonClick -= value; } }
        public event ButtonPressedEventHandler ButtonPressed { add { Properties.ButtonPressed += value; } remove { Properties.ButtonPressed -= value; } }

        /// The buttons to show (editors may add their standard buttons).
        protected virtual IEnumerable<EditorButton> DisplayButtons() { return Properties.Buttons; }

        /// Called when a button is clicked; raises ButtonClick.
        protected virtual void OnEditorButtonClick(EditorButton button)
        {
            Properties.RaiseButtonClick(this, new ButtonPressedEventArgs(button));
        }

        public void PerformClick(EditorButton button) { OnEditorButtonClick(button); }

        protected override void UpdateDisplay()
        {
            base.UpdateDisplay();
            TextBox.Visible = Properties.TextEditStyle != TextEditStyles.HideTextEditor;
            if (Properties.TextEditStyle == TextEditStyles.DisableTextEditor) TextBox.ReadOnly = true;
            if (!buttonsHooked) { Properties.Buttons.CollectionChanged += (s, e) => BuildButtons(); buttonsHooked = true; }
            BuildButtons();
        }

        /// <summary>
        /// Each visible button becomes a flat Windows Forms Button docked right in the strip panel.
        /// Its width is Width when above zero, else 18 pixels without a caption, else the caption
        /// width plus 8. DevExpress draws its editor buttons itself rather than as child controls.
        /// </summary>
        void BuildButtons()
        {
            strip.SuspendLayout();
            foreach (Control c in strip.Controls) c.Dispose();
            strip.Controls.Clear();
            int width = 0;
            foreach (var b in DisplayButtons())
            {
                if (!b.Visible) continue;
                var eb = b;
                var img = b.ImageOptions.GetImage();
                var btn = new Button { Text = img == null ? b.DisplayText : "", Image = img, Dock = DockStyle.Right, Enabled = b.Enabled, TabStop = false, FlatStyle = FlatStyle.Flat, Tag = b };
                btn.FlatAppearance.BorderSize = 0;
                btn.Width = b.Width > 0 ? b.Width : string.IsNullOrEmpty(b.Caption) ? 18 : TextRenderer.MeasureText(b.Caption, Font).Width + 8;
                btn.Click += (s, e) => { if (!Properties.ReadOnly || eb.Kind == ButtonPredefines.Glyph || eb.Kind == ButtonPredefines.Ellipsis || eb.Kind == ButtonPredefines.OpenInNewWindow) OnEditorButtonClick(eb); };
                strip.Controls.Add(btn);
                width += btn.Width;
            }
            strip.Width = width;
            strip.ResumeLayout();
        }
    }
}
