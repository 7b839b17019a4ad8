namespace DevExpress.XtraEditors.ViewInfo
{
    public enum ScrollBarVisibility { Auto, Visible, Hidden }
}
