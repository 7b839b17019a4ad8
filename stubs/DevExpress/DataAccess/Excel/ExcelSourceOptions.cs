namespace DevExpress.DataAccess.Excel
{
    public class ExcelSourceOptions
    {
        public ExcelSourceOptions() { }
        public ExcelSourceOptions(ExcelWorksheetSettings importSettings) { ImportSettings = importSettings; }
        public ExcelWorksheetSettings ImportSettings { get; set; }
        public bool UseFirstRowAsHeader { get; set; } = true;
        public bool SkipEmptyRows { get; set; } = true;
        public bool SkipHiddenRows { get; set; } = true;
        public bool SkipHiddenColumns { get; set; } = true;
    }
}
