namespace DevExpress.XtraEditors.TableLayout
{
    public class TemplatedItemElementImageOptions
    {
        public TileItemImageScaleMode ImageScaleMode { get; set; }
        public TileItemContentAlignment ImageAlignment { get; set; }
        public System.Drawing.Image Image { get; set; }
    }
}
