namespace DevExpress.Spreadsheet
{
    public class DataSourceImportOptions
    {
        public bool ImportFormulas { get; set; }
    }
}
