namespace DevExpress.Drawing
{
    public enum DXGraphicsUnit { World, Display, Pixel, Point, Inch, Document, Millimeter }
}
