namespace DevExpress.XtraBars
{
    // On/off switch item; behaves as a check item.
    public class BarToggleSwitchItem : BarCheckItem
    {
        public int EditorShowMode { get; set; }
    }
}
