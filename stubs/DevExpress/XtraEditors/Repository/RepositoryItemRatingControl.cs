namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemRatingControl : RepositoryItem
    {
        public int ItemCount { get; set; } = 5;
        public bool AutoSize { get; set; }
        public RatingItemFillPrecision FillPrecision { get; set; }
        public override BaseEdit CreateEditor() { return new RatingControl(); }
    }
}
