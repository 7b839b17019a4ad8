/*
 * Converts text to and from a Base64 string that holds a 4-byte length prefix followed by GZip
 * data. CompressString passes the UTF-8 bytes through GZip into a memory stream, prepends the
 * uncompressed byte count and Base64-encodes the result. DecompressString reads that count and
 * inflates the rest into a buffer of exactly that size before decoding it as UTF-8. Both methods
 * return their input unchanged if anything throws.
 */
using System;
using System.IO;
using System.IO.Compression;
using System.Text;

namespace CompressString
{
    public static class StringCompressor
    {
        public static string CompressString(string text)
        {
            try
            {
                byte[] buffer = Encoding.UTF8.GetBytes(text);
                var memoryStream = new MemoryStream();
                // leaveOpen is true so memoryStream survives disposal of the GZip stream, and that
                // disposal writes the final compressed block before the data is read back.
                using (var gZipStream = new GZipStream(memoryStream, CompressionMode.Compress, true))
                {
                    gZipStream.Write(buffer, 0, buffer.Length);
                }

                memoryStream.Position = 0;

                var compressedData = new byte[memoryStream.Length];
                memoryStream.Read(compressedData, 0, compressedData.Length);

                var gZipBuffer = new byte[compressedData.Length + 4];
                Buffer.BlockCopy(compressedData, 0, gZipBuffer, 4, compressedData.Length);
                // The prefix is the UTF-8 byte count in machine byte order, not the character
                // count; for example "é" counts as 2.
                Buffer.BlockCopy(BitConverter.GetBytes(buffer.Length), 0, gZipBuffer, 0, 4);
                return Convert.ToBase64String(gZipBuffer);
            }
            catch
            {
                // Null text, for example, makes GetBytes throw, so null comes back.
                return text;
            }
        }

      
        public static string DecompressString(string compressedText)
        {
            try
            {
                byte[] gZipBuffer = Convert.FromBase64String(compressedText);
                var memoryStream = new MemoryStream();
                int dataLength = BitConverter.ToInt32(gZipBuffer, 0);
                // Only the bytes after the 4-byte prefix go into the stream that GZip
                // decompresses.
                memoryStream.Write(gZipBuffer, 4, gZipBuffer.Length - 4);

                byte[] buffer = new byte[dataLength];

                memoryStream.Position = 0;
                using (var gZipStream = new GZipStream(memoryStream, CompressionMode.Decompress))
                {
                    int totalBytesRead = 0;

                    while (totalBytesRead < buffer.Length)
                    {
                        int readBytes = gZipStream.Read(buffer, totalBytesRead, buffer.Length - totalBytesRead);

                        // Stops if the GZip data ends before dataLength bytes; the rest of the
                        // buffer stays zero and decodes as NUL characters.
                        if (readBytes == 0)
                        {
                            break;
                        }

                        totalBytesRead += readBytes;
                    } 
                }

                return Encoding.UTF8.GetString(buffer);
            }
            catch
            {
                // Input that is not valid Base64 or not in the prefixed format comes back as is,
                // so plain text passes through.
                return compressedText;
            }
        }
    }
}
