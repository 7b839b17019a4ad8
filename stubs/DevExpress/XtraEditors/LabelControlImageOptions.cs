namespace DevExpress.XtraEditors
{
    public class LabelControlImageOptions : DevExpress.Utils.ImageOptions { }
}
