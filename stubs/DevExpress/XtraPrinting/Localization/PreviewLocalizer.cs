namespace DevExpress.XtraPrinting.Localization
{
    public static class PreviewLocalizer
    {
        /// <summary>
        /// Gives the identifier's enum name, unlike DevExpress, which returns the localized preview
        /// text.
        /// </summary>
        public static string GetString(PreviewStringId id) => id.ToString();
    }
}
