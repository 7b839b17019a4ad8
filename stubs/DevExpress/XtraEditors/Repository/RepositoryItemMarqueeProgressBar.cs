namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemMarqueeProgressBar : RepositoryItemProgressBar
    {
        public bool Stopped { get; set; }
        public int MarqueeAnimationSpeed { get; set; } = 100;
        public override BaseEdit CreateEditor() { return new MarqueeProgressBarControl(); }
    }
}
