using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Image held in a drop-down editor; the drop-down shows the picture.
    public class ImageEdit : PopupBaseEdit
    {
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemImageEdit(); }
        public new RepositoryItemImageEdit Properties { get { return (RepositoryItemImageEdit)base.Properties; } }
        public Image Image { get { return PictureEdit.ToImage(EditValue); } set { EditValue = value; } }
        protected override Control CreatePopupControl() { return new PictureBox { Image = Image, SizeMode = PictureBoxSizeMode.Zoom, Size = new Size(200, 150) }; }
    }
}
