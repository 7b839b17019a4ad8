using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemImageEdit : RepositoryItemPopupBase
    {
        public PictureSizeMode SizeMode { get; set; }
        public PictureStoreMode PictureStoreMode { get; set; }
        public override BaseEdit CreateEditor() { return new ImageEdit(); }
        protected override string FormatValue(object editValue) { return ""; }
    }
}
