namespace DevExpress.XtraEditors
{
    public enum CheckMode { Multiple, Single }
}
