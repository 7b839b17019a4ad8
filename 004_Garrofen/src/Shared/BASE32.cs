/*
 * Encodes bytes as text at five bits per character, using a 32-character alphabet, and decodes
 * such text back. Encoding takes each 5-bit group from the low bits of the current byte upward.
 * Decoding fills a bit buffer five bits at a time, least significant first, and emits one byte per
 * 8 bits. A single byte encodes to two characters, which decode through the short-input branch.
 */
using System;
using System.Text;


namespace Garrofen.Shared
{
    public sealed class Base32
    {
        private const string ValidChars = "EDC4RFV5UJM8K9LPQAZ2WSX3TGB6YHN7";
        public static string ToBase32String(byte[] bytes)
        {
            var sb = new StringBuilder();   // holds the base32 chars
            byte index;
            int hi = 5;
            int currentByte = 0;

            while (currentByte < bytes.Length)
            {
                // hi marks where the next group ends relative to the current byte; above 8, the
                // group takes the byte's top bits plus low bits of the next byte.
                if (hi > 8)
                {
                    index = (byte)(bytes[currentByte++] >> (hi - 5));
                    if (currentByte != bytes.Length)
                        index = (byte)(((byte)(bytes[currentByte] << (16 - hi)) >> 3) | index);

                    hi -= 3;
                }
                else if (hi == 8)
                {
                    index = (byte)(bytes[currentByte++] >> 3);
                    hi -= 3;
                }
                else
                {
                    index = (byte)((byte)(bytes[currentByte] << (8 - hi)) >> 3);
                    hi += 5;
                }
                sb.Append(ValidChars[index]);
            }

            return sb.ToString();
        }
        public static byte[] FromBase32String(string str)
        {
            // Rounds down, so for example 8 characters give 5 bytes and the leftover bits of a
            // final partial group are dropped.
            int numBytes = str.Length * 5 / 8;
            byte[] bytes = new Byte[numBytes];
            // all UPPERCASE chars
            str = str.ToUpper();
            // Check special case
            if (str.Length < 3)
            {
                bytes[0] = (byte)(ValidChars.IndexOf(str[0]) | ValidChars.IndexOf(str[1]) << 5);
                return bytes;
            }

            // Initialize variables
            int bitBuffer = (ValidChars.IndexOf(str[0]) | ValidChars.IndexOf(str[1]) << 5);
            int bitsInBuffer = 10;
            int currentCharIndex = 2;

            for (int i = 0; i < bytes.Length; i++)
            {
                // The low 8 buffered bits become the byte, and the shift discards them.
                bytes[i] = (byte)bitBuffer;
                bitBuffer >>= 8;
                bitsInBuffer -= 8;

                while (bitsInBuffer < 8 && currentCharIndex < str.Length)
                {
                    bitBuffer |= ValidChars.IndexOf(str[currentCharIndex++]) << bitsInBuffer;
                    bitsInBuffer += 5;
                }
            }

            return bytes;
        }

    }
}
