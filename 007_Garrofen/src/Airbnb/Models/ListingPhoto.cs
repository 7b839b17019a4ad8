/*
 * A photo record with its size variants, sort order and category, plus a result type holding only
 * an id; neither class is marked DataContract, so all public properties serialize.
 */
namespace Garrofen.Airbnb.Models
{
    public class ListingPhoto
    {
        public string id { get; set; }
        public string listing_id { get; set; }
        public string caption { get; set; }
        public string extra_large_url { get; set; }
        public string extra_medium_url { get; set; }
        public string large_url { get; set; }
        public string small_url { get; set; }
        public string thumbnail_url { get; set; }
        public int sort_order { get; set; }
        public string category { get; set; }
    }

    public class ListingPhotoResult
    {
        public string id { get; set; }
    }
}
