namespace DevExpress.XtraEditors
{
    public class GroupCaptionImageOptions : DevExpress.Utils.ImageOptions { }
}
