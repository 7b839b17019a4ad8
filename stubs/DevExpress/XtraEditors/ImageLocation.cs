namespace DevExpress.XtraEditors
{
    public enum ImageLocation { Default, TopCenter, TopLeft, TopRight, MiddleLeft, MiddleCenter, MiddleRight, BottomCenter, BottomLeft, BottomRight }
}
