namespace DevExpress.XtraReports.UI
{
    public class XRTable : XRControl
    {
        public XRTableRowCollection Rows => new XRTableRowCollection(this);
        /// <summary>
        /// Empty in this stub, unlike DevExpress, which resizes the table to fit its rows.
        /// </summary>
        public void AdjustSize() { }
    }
}
