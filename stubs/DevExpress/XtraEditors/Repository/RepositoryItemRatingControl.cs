namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemRatingControl : RepositoryItem
    {
        public int ItemCount { get; set; } = 5;
        public bool AutoSize { get; set; }
        public RatingItemFillPrecision FillPrecision { get; set; }
        public override BaseEdit CreateEditor() { return new RatingControl(); }
        // Text that is no number (the designer's control name) leaves the rating as it is.
        public override object ParseEditValue(string text, object oldValue) { decimal d; return decimal.TryParse(text, out d) ? d : oldValue; }
    }
}
