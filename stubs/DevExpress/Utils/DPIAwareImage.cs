namespace DevExpress.Utils
{
    public class DPIAwareImage
    {
        public DPIAwareImage(LocalImageLocator locator, int dpi) { Locator = locator; Dpi = dpi; }
        public LocalImageLocator Locator { get; private set; }
        public int Dpi { get; private set; }
    }
}
