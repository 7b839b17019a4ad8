namespace DevExpress.XtraEditors
{
    public enum FormShowMode { Default, AfterInitialization }
}
