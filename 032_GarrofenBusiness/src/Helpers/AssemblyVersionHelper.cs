namespace Garrofen.Business.Helpers
{
    /// <summary>
    /// The four-part version of this business layer, e.g. "16.25.22.13", that the channel
    /// imports compare to switch rules on by release.
    /// </summary>
    public static class AssemblyVersionHelper
    {
        public static string GetVersionNumber()
        {
            return typeof(AssemblyVersionHelper).Assembly.GetName().Version.ToString();
        }
    }
}
