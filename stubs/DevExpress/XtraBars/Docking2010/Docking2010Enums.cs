namespace DevExpress.XtraBars.Docking2010
{
    // Button panel settings.
    public enum ImageLocation { Default, AboveText, BelowText, BeforeText, AfterText }
    public enum ButtonStyle { PushButton, CheckButton }
}
