namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemZoomTrackBar : RepositoryItem
    {
        public int Minimum { get; set; }
        public int Maximum { get; set; } = 100;
        public int SmallChange { get; set; } = 1;
        public int LargeChange { get; set; } = 10;
        public bool ScrollThumbStyle { get; set; }
        public override BaseEdit CreateEditor() { return new ZoomTrackBarControl(); }
    }
}
