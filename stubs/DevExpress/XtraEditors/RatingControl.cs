using System;
using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Star rating; clicking the n-th star sets the rating to n.
    public class RatingControl : BaseEdit
    {
        readonly Label stars = new Label { TextAlign = System.Drawing.ContentAlignment.MiddleLeft };
        public RatingControl()
        {
            base.EditValue = 0m; Inner = stars;
            stars.MouseClick += (s, e) =>
            {
                if (Properties.ReadOnly) return;
                var w = Math.Max(1, stars.Width / Math.Max(1, Properties.ItemCount));
                // Clicks set whole stars only, and the display rounds the rating. The library can
                // set half or fractional ratings when FillPrecision is Half or Exact.
                Rating = Math.Min(Properties.ItemCount, e.X / w + 1);
            };
        }
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemRatingControl(); }
        public new RepositoryItemRatingControl Properties { get { return (RepositoryItemRatingControl)base.Properties; } }
        public decimal Rating { get { return EditValue == null ? 0m : Convert.ToDecimal(EditValue); } set { EditValue = value; } }
        protected override void UpdateDisplay()
        {
            var n = (int)Math.Round(Rating);
            stars.Text = new string('\u2605', Math.Max(0, Math.Min(n, Properties.ItemCount))) + new string('\u2606', Math.Max(0, Properties.ItemCount - n));
        }
    }
}
