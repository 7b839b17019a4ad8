namespace DevExpress.XtraRichEdit.Export.Html
{
    public enum HtmlFontUnit { Point, Pixel }
}
