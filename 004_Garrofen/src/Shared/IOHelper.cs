/*
 * Reads a whole file into a byte array while other handles may still read and write it: the file
 * is opened with FileShare.ReadWrite by default and copied into memory.
 */
using System;
using System.IO;

namespace Garrofen.Shared
{
    public static class IOHelper
    {
        public static byte[] ReadAllBytesShared(string filePath, FileAccess fileAccess = FileAccess.Read, FileShare shareMode = FileShare.ReadWrite)
        {
            using (var sourceStream = new FileStream(filePath, FileMode.Open, fileAccess, shareMode))
            using (var destinationStream = new MemoryStream())
            {
                sourceStream.CopyTo(destinationStream);
                return destinationStream.ToArray();
            }
        }
    }
}
