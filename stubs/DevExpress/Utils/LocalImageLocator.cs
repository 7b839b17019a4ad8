namespace DevExpress.Utils
{
    // Names an image file of the project's own images.
    public class LocalImageLocator
    {
        public LocalImageLocator(string name) { Name = name; }
        public string Name { get; private set; }
        public System.Drawing.Image Load()
        {
            var p = System.IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "Images", Name);
            return System.IO.File.Exists(p) ? System.Drawing.Image.FromFile(p) : new System.Drawing.Bitmap(16, 16);
        }
    }
}
