namespace DevExpress.XtraBars.Docking2010.Views
{
    public class DocumentProperties
    {
        public bool AllowClose { get; set; } = true;
        public bool AllowFloat { get; set; } = true;
        public bool AllowActivate { get; set; } = true;
        public DevExpress.Utils.DefaultBoolean AllowPin { get; set; }
    }
}
