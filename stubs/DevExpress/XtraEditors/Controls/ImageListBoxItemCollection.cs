namespace DevExpress.XtraEditors.Controls
{
    public class ImageListBoxItemCollection : ComboBoxItemCollection
    {
        public new ImageListBoxItem this[int index] { get { return (ImageListBoxItem)base[index]; } set { base[index] = value; } }
        public void AddRange(ImageListBoxItem[] items) { base.AddRange(items); }
        public int Add(object value, int imageIndex) { return Add(new ImageListBoxItem(value, imageIndex)); }
    }
}
