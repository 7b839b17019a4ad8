namespace DevExpress.XtraEditors
{
    public interface IStyleController
    {
        DevExpress.Utils.AppearanceObject Appearance { get; }
    }
}
