namespace DevExpress.Skins
{
    // One named part of a skin with its colors.
    public class SkinElement
    {
        public SkinElement(string name) { ElementName = name; }
        public string ElementName { get; private set; }
        public SkinColor Color { get; } = new SkinColor { BackColor = System.Drawing.SystemColors.Window };
    }
}
