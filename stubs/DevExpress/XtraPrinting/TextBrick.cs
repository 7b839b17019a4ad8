using System.Drawing;

namespace DevExpress.XtraPrinting
{
    public class TextBrick : Brick
    {
        public TextBrick() { }
        public TextBrick(BorderSide sides, float borderWidth, Color borderColor, Color backColor, Color foreColor)
        { Sides = sides; BorderWidth = borderWidth; BorderColor = borderColor; BackColor = backColor; ForeColor = foreColor; }
        public string Text { get; set; }
        public Font Font { get; set; }
        public BorderSide Sides { get; set; }
        public float BorderWidth { get; set; }
        public Color BorderColor { get; set; }
        public Color BackColor { get; set; }
        public Color ForeColor { get; set; }
    }
}
