namespace DevExpress.SpreadsheetSource
{
    public interface IWorksheet
    {
        string Name { get; }
    }
}
