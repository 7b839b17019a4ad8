namespace DevExpress.Utils
{
    // Switch for running in restricted hosts; kept as a setting only.
    public static class AzureCompatibility
    {
        public static bool Enable { get; set; }
    }
}
