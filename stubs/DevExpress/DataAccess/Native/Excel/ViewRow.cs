namespace DevExpress.DataAccess.Native.Excel
{
    // One data row of an Excel data view.
    public class ViewRow
    {
        internal readonly object[] Values;
        internal ViewRow(object[] values) { Values = values; }
        internal int Index;
        public object this[ViewColumn column] => column.GetValue(this);
        public object this[int index] => index < Values.Length ? Values[index] : null;
    }
}
