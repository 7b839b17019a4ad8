/*
 * Converts strings to Base64 DES ciphertext and back. The key is the first eight characters of
 * either the built-in cipher text or the caller's one, and both directions use the same fixed IV,
 * so Decrypt reverses Encrypt only under the same cipher. The public methods only pick the key
 * text, and the private ones do the stream work. Failures are swallowed: encryption then returns
 * an empty string, and decryption returns its input unchanged, so non-Base64 text passes through
 * Decrypt as it is.
 */
using System;
using System.IO;
using System.Security.Cryptography;
using System.Text;

namespace Garrofen.Shared
{
    public class Cryptography
    {
        /// <summary>
        /// Key text used whenever a caller passes no cipher; only its first eight characters
        /// matter.
        /// </summary>
        private static readonly string Cipher = "ENCRYPTION_KEY_PLACEHOLDER";
        public static string Decrypt(string text, string customCipher = null)
        {
            // Only null selects the default key. An empty custom cipher gives no key bytes, so DES
            // rejects it and Decrypt returns the text unchanged.
            if (customCipher != null)
            {
                return DecryptWithCipher(text, customCipher);
            }
            return DecryptWithCipher(text, Cipher);
        }

        public static string Encrypt(string text, string customCipher = null)
        {
            // The same rule as in Decrypt applies: an empty custom cipher is rejected as a key and
            // the result is an empty string.
            if (customCipher != null)
            {
                return EncryptWithCypher(text, customCipher);
            }
            return EncryptWithCypher(text, Cipher);
        }

        /// <summary>
        /// Encrypts the passed in text.
        /// </summary>
        private static string EncryptWithCypher(string text, string cipher)
        {
            if (string.IsNullOrEmpty(text))
                return string.Empty;

            byte[] iv =
            {
                0x12, 0x34, 0x56, 0x78,
                0x90, 0xAB, 0xCD, 0xEF
            };

            try
            {
                using (var sDes = new DESCryptoServiceProvider())
                {
                    // DES needs exactly eight key bytes. Cipher text shorter than eight
                    // characters, or with characters that take more than one UTF-8 byte, makes
                    // CreateEncryptor throw, and the method returns empty.
                    var key = Encoding.UTF8.GetBytes(Left(cipher, 8));
                    // Create an encryptor\decryptor from the Key and IV.
                    var encryptor = sDes.CreateEncryptor(key, iv);
                    var bytes = Encoding.UTF8.GetBytes(text);

                    // Create the streams used for encryption.
                    using (var msEncrypt = new MemoryStream())
                    {
                        using (var csEncrypt = new CryptoStream(msEncrypt, encryptor, CryptoStreamMode.Write))
                        {
                            csEncrypt.Write(bytes, 0, bytes.Length);
                            // Send the data through the DesStream.
                            // This is where the encryption occurs.
                            csEncrypt.FlushFinalBlock();
                        }
                        // Read after the CryptoStream is disposed, which also closes msEncrypt;
                        // ToArray still works on a closed MemoryStream. With the default PKCS7
                        // padding, 5 text bytes become 8 cipher bytes, which is 12 Base64
                        // characters.
                        return Convert.ToBase64String(msEncrypt.ToArray());
                    }
                }
            }
            catch (Exception)
            {
                return string.Empty;
            }
        }

        /// <summary>
        /// Decrypts the passed in text.
        /// </summary>
        private static string DecryptWithCipher(string text, string cipher)
        {
            if (string.IsNullOrEmpty(text))
                return "";

            var iv =
                new byte[]
                    {
                        0x12, 0x34, 0x56, 0x78,
                        0x90, 0xAB, 0xCD, 0xEF
                    };

            var buffer = new byte[text.Length + 1];
            try
            {
                var key = Encoding.UTF8.GetBytes(Left(cipher, 8)); //UTF8

                // Create a dedicated service provider to do the work,
                using (var sDes = new DESCryptoServiceProvider())
                {
                    // Then convert the encrypted text to a byte array.
                    buffer = Convert.FromBase64String(text);
                    using (var msDecrypt = new MemoryStream())
                    {
                        // Create an encryptor\decryptor from the Key and IV.
                        var decryptor = sDes.CreateDecryptor(key, iv);
                        // Create the streams used for decryption.
                        using (var csDecrypt = new CryptoStream(msDecrypt, decryptor, CryptoStreamMode.Write))
                        {
                            csDecrypt.Write(buffer, 0, buffer.Length);
                            // Flushing writes the last block and checks its padding. A wrong key
                            // or corrupt data usually fails here, and the catch then returns the
                            // input.
                            csDecrypt.FlushFinalBlock();
                            return Encoding.UTF8.GetString(msDecrypt.ToArray());
                        }
                    }
                }
            }
            catch (Exception)
            {
                return text;
            }
        }

        private static string Left(string text, int length)
        {
            // "abcdefghij" gives "abcdefgh", and "abc" stays "abc" instead of throwing as
            // Substring(0, 8) would.
            return text.Substring(0, Math.Min(text.Length, length));
        }
    }
}
