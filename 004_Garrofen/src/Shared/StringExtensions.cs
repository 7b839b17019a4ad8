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
    }
}
