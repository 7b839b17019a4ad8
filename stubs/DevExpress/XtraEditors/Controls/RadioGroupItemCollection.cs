namespace DevExpress.XtraEditors.Controls
{
    public class RadioGroupItemCollection : ComboBoxItemCollection
    {
        public new RadioGroupItem this[int index] { get { return (RadioGroupItem)base[index]; } set { base[index] = value; } }
        public void AddRange(RadioGroupItem[] items) { base.AddRange(items); }
        public int GetItemIndexByValue(object value)
        {
            for (int i = 0; i < Count; i++) if (Equals(this[i].Value, value)) return i;
            return -1;
        }
    }
}
