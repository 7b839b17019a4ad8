namespace DevExpress.XtraEditors
{
    public class SimpleButtonImageOptions : DevExpress.Utils.ImageOptions
    {
        public ImageLocation ImageToTextAlignment { get; set; }
    }
}
