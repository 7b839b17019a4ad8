namespace DevExpress.Utils
{
    // Image options that may pick their image from an image collection.
    public class ImageCollectionImageOptions : ImageOptions { }
}
