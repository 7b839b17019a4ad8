namespace DevExpress.XtraEditors.Controls
{
    public class EditorButtonImageOptions : DevExpress.Utils.ImageCollectionImageOptions
    {
        public DevExpress.XtraEditors.ImageAlignToText ImageToTextAlignment { get; set; }
    }
}
