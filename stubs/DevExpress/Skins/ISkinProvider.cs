namespace DevExpress.Skins
{
    // Something that names a skin (a look-and-feel).
    public interface ISkinProvider
    {
        string SkinName { get; }
    }
}
