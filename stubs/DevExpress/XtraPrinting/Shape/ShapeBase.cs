namespace DevExpress.XtraPrinting.Shape
{
    public abstract class ShapeBase
    {
        public int LineWidth { get; set; } = 1;
    }
}
