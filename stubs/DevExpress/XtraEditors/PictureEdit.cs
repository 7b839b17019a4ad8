using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Picture editor: the value is an Image, or its bytes when PictureStoreMode is ByteArray.
    public class PictureEdit : BaseEdit
    {
        readonly PictureBox box = new PictureBox();

        public PictureEdit() { Inner = box; box.DoubleClick += (s, e) => { if (!Properties.ReadOnly) LoadImage(); }; }
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemPictureEdit(); }
        public new RepositoryItemPictureEdit Properties { get { return (RepositoryItemPictureEdit)base.Properties; } }
        public event EventHandler ImageChanged;

        public Image Image
        {
            get { return ToImage(EditValue); }
            set { EditValue = Properties.PictureStoreMode == PictureStoreMode.ByteArray && value != null ? (object)ToBytes(value) : value; }
        }

        public static Image ToImage(object value)
        {
            var img = value as Image;
            if (img != null) return img;
            var bytes = value as byte[];
            if (bytes == null || bytes.Length == 0) return null;
            try { return Image.FromStream(new MemoryStream(bytes)); } catch (ArgumentException) { return null; }
        }

        public static byte[] ToBytes(Image image)
        {
            using (var ms = new MemoryStream()) { image.Save(ms, System.Drawing.Imaging.ImageFormat.Png); return ms.ToArray(); }
        }

        /// Asks for an image file and makes it the value.
        public void LoadImage()
        {
            using (var d = new OpenFileDialog { Filter = "Images|*.png;*.jpg;*.jpeg;*.bmp;*.gif|All files|*.*" })
                if (d.ShowDialog(FindForm()) == DialogResult.OK) Image = Image.FromStream(new MemoryStream(File.ReadAllBytes(d.FileName)));
        }

        public void SaveImage()
        {
            if (Image == null) return;
            using (var d = new SaveFileDialog { Filter = "PNG|*.png" })
                if (d.ShowDialog(FindForm()) == DialogResult.OK) Image.Save(d.FileName);
        }

        protected override void OnEditValueChanged() { base.OnEditValueChanged(); ImageChanged?.Invoke(this, EventArgs.Empty); }

        protected override void UpdateDisplay()
        {
            box.Image = Image;
            switch (Properties.SizeMode)
            {
                case PictureSizeMode.Stretch: box.SizeMode = PictureBoxSizeMode.StretchImage; break;
                // Squeeze maps to Zoom here, so small pictures are enlarged too; in DevExpress,
                // Squeeze shows a picture that fits at its own size and only shrinks larger ones.
                case PictureSizeMode.Zoom: case PictureSizeMode.Squeeze: box.SizeMode = PictureBoxSizeMode.Zoom; break;
                default: box.SizeMode = PictureBoxSizeMode.Normal; break;
            }
        }
    }
}
