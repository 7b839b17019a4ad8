namespace DevExpress.XtraBars.Docking2010.Views.Tabbed
{
    public class DocumentGroupProperties
    {
        public DevExpress.XtraTab.TabHeaderLocation HeaderLocation { get; set; }
        public bool ShowTabHeader { get; set; } = true;
    }
}
