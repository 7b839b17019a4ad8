namespace DevExpress.Utils.Svg
{
    public interface ISvgPaletteProvider
    {
        string SkinName { get; }
    }
}
