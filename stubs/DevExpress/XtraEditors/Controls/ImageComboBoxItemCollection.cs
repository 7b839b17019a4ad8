namespace DevExpress.XtraEditors.Controls
{
    public class ImageComboBoxItemCollection : ComboBoxItemCollection
    {
        public new ImageComboBoxItem this[int index] { get { return (ImageComboBoxItem)base[index]; } set { base[index] = value; } }
        public void AddRange(ImageComboBoxItem[] items) { base.AddRange(items); }
        public void Add(string description, object value, int imageIndex) { Add(new ImageComboBoxItem(description, value, imageIndex)); }

        /// The item whose Value equals the given value.
        public ImageComboBoxItem GetItem(object value)
        {
            foreach (ImageComboBoxItem i in List) if (Equals(i.Value, value) || (i.Value != null && value != null && i.Value.ToString() == value.ToString() && i.Value.GetType() != value.GetType() && !(value is string))) return i;
            return null;
        }

        /// Fills the list with the values of an enum type.
        public void AddEnum(System.Type enumType)
        {
            foreach (var v in System.Enum.GetValues(enumType)) Add(new ImageComboBoxItem(v.ToString(), v, -1));
        }
        public void AddEnum<T>() { AddEnum(typeof(T)); }
    }
}
