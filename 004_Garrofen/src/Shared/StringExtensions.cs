namespace Garrofen.Shared
{
    public static class StringExtensions
    {
        /// <summary>
        /// Decrypts a setting stored with Cryptography.Encrypt (default cipher).
        /// </summary>
        public static string Decrypt(this string text)
        {
            return Cryptography.Decrypt(text);
        }

        public static bool IsNullOrEmptyOrWhiteSpace(this string text)
        {
            return string.IsNullOrWhiteSpace(text);
        }

        /// <summary>
        /// An e-mail address fit to show in logs and events: the first letter of the name, then
        /// "***", then the domain ("jan@example.nl" gives "j***@example.nl"); text without "@"
        /// keeps only its first letter.
        /// </summary>
        public static string MaskEmail(this string text)
        {
            if (string.IsNullOrEmpty(text))
            {
                return text;
            }
            var at = text.IndexOf('@');
            return text.Substring(0, 1) + "***" + (at < 0 ? string.Empty : text.Substring(at));
        }

        /// <summary>
        /// The MIME type of a file name or extension ("bijlage.pdf" gives "application/pdf");
        /// application/octet-stream when unknown.
        /// </summary>
        public static string GetMimeType(this string fileName)
        {
            return System.Web.MimeMapping.GetMimeMapping(fileName);
        }

        /// <summary>
        /// The next code after this one: its trailing number plus one, keeping leading zeros
        /// ("K0099" gives "K0100", "99" gives "100"); a code without a trailing number gets "1"
        /// appended.
        /// </summary>
        public static string Increment(this string text)
        {
            var start = text.Length;
            while (start > 0 && char.IsDigit(text[start - 1]))
            {
                start--;
            }
            if (start == text.Length)
            {
                return text + "1";
            }
            var digits = text.Substring(start);
            return text.Substring(0, start) + (long.Parse(digits) + 1).ToString().PadLeft(digits.Length, '0');
        }
    }
}
