namespace DevExpress.XtraEditors
{
    public enum ErrorIconType { Default, None, Information, Warning, Critical }
}
