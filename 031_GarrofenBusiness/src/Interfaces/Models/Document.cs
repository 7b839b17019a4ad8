namespace Garrofen.Business.Interfaces.Models
{
    /// <summary>
    /// Download name and location of a generated file.
    /// </summary>
    public class Document
    {
        /// <summary>
        /// Gets or sets what name the file gets when downloaded from the browser.
        /// </summary>
        public string DisplayName { get; set; }

        /// <summary>
        /// Gets or sets the URL pointing to the file.
        /// </summary>
        public string Url { get; set; }
    }
}
