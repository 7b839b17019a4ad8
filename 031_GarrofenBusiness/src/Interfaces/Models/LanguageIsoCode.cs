namespace Garrofen.Business.Interfaces.Models
{
    /// <summary>
    /// Two letter language description.
    /// See <see href="https://www.ted.com/participate/translate/language-codes"/> for possible values and the complete list.
    /// </summary>
    public class LanguageIsoCode
    {
        /// <summary>
        /// Two-letter codes, all in lower case.
        /// </summary>
        public const string Dutch = "nl";
        public const string German = "de";
        public const string English = "en";
        public const string French = "fr";
        public const string Spanish = "es";
        public const string Italian = "it";
    }
}
