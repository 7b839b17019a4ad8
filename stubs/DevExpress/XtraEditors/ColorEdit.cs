using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Colour editor: the drop-down button opens the colour dialog.
    public class ColorEdit : PopupBaseEdit
    {
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemColorEdit(); }
        public new RepositoryItemColorEdit Properties { get { return (RepositoryItemColorEdit)base.Properties; } }
        public Color Color { get { return Properties.ToColor(EditValue); } set { EditValue = Properties.FromColor(value); } }

        /// <summary>
        /// Opens the Windows colour dialog, unlike DevExpress, whose ColorEdit drops down a colour
        /// palette popup.
        /// </summary>
        public override void ShowPopup()
        {
            if (!Properties.RaiseQueryPopUp(this)) return;
            using (var d = new ColorDialog { Color = Color, FullOpen = Properties.ShowCustomColors })
                if (d.ShowDialog(FindForm()) == DialogResult.OK) Color = d.Color;
        }

        protected override void UpdateDisplay()
        {
            base.UpdateDisplay();
            var c = Color;
            TextBox.BackColor = c.IsEmpty ? SystemColors.Window : Color.FromArgb(255, c);
            TextBox.ForeColor = c.GetBrightness() < 0.5 && !c.IsEmpty ? Color.White : Color.Black;
        }
    }
}
