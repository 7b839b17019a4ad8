namespace DevExpress.Drawing
{
    // A named extra font setting (e.g. GdiCharSet) the designer stores beside a font.
    public class DXFontAdditionalProperty
    {
        public DXFontAdditionalProperty() { }
        public DXFontAdditionalProperty(string name, object value) { Name = name; Value = value; }
        public string Name { get; set; }
        public object Value { get; set; }
    }
}
