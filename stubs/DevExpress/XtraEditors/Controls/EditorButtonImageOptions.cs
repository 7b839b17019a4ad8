namespace DevExpress.XtraEditors.Controls
{
    public class EditorButtonImageOptions : DevExpress.Utils.ImageOptions
    {
        public DevExpress.XtraEditors.ImageAlignToText ImageToTextAlignment { get; set; }
    }
}
