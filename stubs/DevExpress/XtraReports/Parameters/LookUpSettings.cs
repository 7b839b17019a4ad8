namespace DevExpress.XtraReports.Parameters
{
    public abstract class LookUpSettings
    {
        public string FilterString { get; set; }
    }
}
