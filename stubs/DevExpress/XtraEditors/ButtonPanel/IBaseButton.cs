namespace DevExpress.XtraEditors.ButtonPanel
{
    // A button of a button panel.
    public interface IBaseButton
    {
        string Caption { get; set; }
        bool Visible { get; set; }
        bool Enabled { get; set; }
        object Tag { get; set; }
    }
}
