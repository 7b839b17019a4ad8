namespace DevExpress.Utils
{
    public class AppearanceOptions
    {
        public bool UseFont { get; set; }
        public bool UseForeColor { get; set; }
        public bool UseBackColor { get; set; }
        public bool UseBorderColor { get; set; }
        public bool UseTextOptions { get; set; }
        public bool UseImage { get; set; }
        public bool UseBackColor2 { get; set; }
        public bool UseImageAlign { get; set; }

        public void Assign(AppearanceOptions o)
        {
            UseFont = o.UseFont; UseForeColor = o.UseForeColor; UseBackColor = o.UseBackColor; UseBorderColor = o.UseBorderColor;
            UseTextOptions = o.UseTextOptions; UseImage = o.UseImage; UseBackColor2 = o.UseBackColor2;
        }
    }
}
