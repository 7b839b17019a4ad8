namespace DevExpress.DataAccess.Excel
{
    public enum ExcelDocumentFormat { Xls, Xlsx, Xlsm, Csv }
}
