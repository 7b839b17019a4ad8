/*
 * Builds a licence code: name, object count, expiry date and modules go into one
 * semicolon-separated string tagged V2. That string is encrypted with the Symmetric helper set to
 * its DES provider, and the cipher bytes are rendered as base-32 text over a fixed 32-character
 * alphabet.
 */
using System;
using System.Text;
using Garrofen.Business.Interfaces;
using Encryption;

namespace Garrofen.Business
{
    /// <summary>
    /// This is the implementation of the ILicence controller
    /// </summary>
    public class LicenceController : ILicenceController
    {
        public void Dispose()
        {
        }

        /// <summary>
        /// Get a lisence key.
        /// </summary>
        public string GetLicenceCode(string name, int numberOfObjects, DateTime? validUntil, int modules)
        {
            // A null validUntil means thirty days from the local current time; for example name
            // "A", 3 objects and 5 modules give "V2;A;3;<dd-MM-yyyy>;5".
            var licenceCodeString = $"V2;{name};{numberOfObjects};{validUntil ?? DateTime.Now.AddDays(30):dd-MM-yyyy};{modules}";
            var tripleDes = new Symmetric(Symmetric.Provider.DES, true);
            var text = new Encryption.Data(licenceCodeString);  // plaintext

            // key is used for both encryption and decryption (symmetric)
            var key = new Encryption.Data("LICENCE_KEY_PLACEHOLDER");

            var encrypted = tripleDes.Encrypt(text, key);
            return ToBase32String(encrypted.Bytes);
        }

        /// <summary>
        /// Convert the encripted bytes to a string that fits the use keyboard.
        /// </summary>
        public static string ToBase32String(byte[] bytes)
        {
            var returnValue = new StringBuilder();
            const int inByteSize = 8;
            const int outByteSize = 5;

            byte b;
            var bitsRemaining = outByteSize;

            // Each output character takes 5 bits, lowest bits of a byte first, and bitsRemaining
            // tracks where the next group starts; for the single byte 0xFF, the first pass takes
            // its low five bits (31) and the second its top three (7), giving two characters.
            for (var i = 0; i < bytes.Length;)
            {
                if (bitsRemaining > inByteSize)
                {
                    b = (byte)(bytes[i++] >> (bitsRemaining - outByteSize));

                    if (i != bytes.Length)
                        b = (byte)(((byte)(bytes[i] << (inByteSize + inByteSize - bitsRemaining))) >> 3 | b);

                    bitsRemaining -= 3;
                }
                else if (bitsRemaining == inByteSize)
                {
                    b = (byte)(bytes[i++] >> 3);
                    bitsRemaining -= 3;
                }
                else
                {
                    b = (byte)(((byte)(bytes[i] << (inByteSize - bitsRemaining))) >> 3);
                    bitsRemaining += 5;

                }
                returnValue.Append(ValidChars[b]);
            }

            return returnValue.ToString();
        }

        private static string ValidChars = "EDC4RFV5UJM8K9LPQAZ2WSX3TGB6YHN7";
    }

}
