namespace DevExpress.XtraPrinting
{
    public enum PageInfo { None, PageNumber, PageNumberOfTotal, RomanLowPageNumber, RomanHiPageNumber, DateTime, UserName, NumberOfTotal, Number }
}
