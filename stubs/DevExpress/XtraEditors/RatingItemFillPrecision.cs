namespace DevExpress.XtraEditors
{
    public enum RatingItemFillPrecision { Full, Half, Exact }
}
