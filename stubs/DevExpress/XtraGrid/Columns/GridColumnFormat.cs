namespace DevExpress.XtraGrid.Columns
{
    /// <summary>Format of a column's values.</summary>
    public class GridColumnFormat
    {
        public string FormatString { get; set; } = "";
        public DevExpress.Utils.FormatType FormatType { get; set; }
    }
}
