using System.Drawing;

namespace DevExpress.Drawing
{
    // Font description of report controls; converts to and from System.Drawing.Font.
    public class DXFont
    {
        public DXFont(string name, float size) : this(name, size, DXFontStyle.Regular) { }
        public DXFont(string name, float size, DXFontStyle style) : this(name, size, style, DXGraphicsUnit.Point) { }
        public DXFont(string name, float size, DXFontStyle style, DXGraphicsUnit unit, params DXFontAdditionalProperty[] properties)
        { Name = name; Size = size; Style = style; Unit = unit; AdditionalProperties = properties; }
        public string Name { get; }
        public float Size { get; }
        public DXFontStyle Style { get; }
        public DXGraphicsUnit Unit { get; }
        public DXFontAdditionalProperty[] AdditionalProperties { get; }
        public bool Bold => (Style & DXFontStyle.Bold) != 0;

        public Font ToFont() => new Font(Name, Size, (FontStyle)(int)Style, Unit == DXGraphicsUnit.Pixel ? GraphicsUnit.Pixel : GraphicsUnit.Point);
        public static implicit operator DXFont(Font f) => f == null ? null : new DXFont(f.Name, f.SizeInPoints, (DXFontStyle)(int)f.Style);
        public static implicit operator Font(DXFont f) => f?.ToFont();
    }
}
