namespace DevExpress.Spreadsheet
{
    // One cell of a worksheet.
    public class Cell
    {
        readonly Worksheet sheet; readonly int row, column;
        internal Cell(Worksheet sheet, int row, int column) { this.sheet = sheet; this.row = row; this.column = column; }
        public int RowIndex => row;
        public int ColumnIndex => column;
        public object Value { get { return sheet.GetValue(row, column); } set { sheet.SetValue(row, column, value); } }
        public string DisplayText => System.Convert.ToString(Value);
    }
}
