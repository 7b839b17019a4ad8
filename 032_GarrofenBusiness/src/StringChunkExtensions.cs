using System;
using System.Collections.Generic;

namespace Garrofen.Business
{
    /// <summary>
    /// text.Split(chunkSize), as the channel helpers cut long log texts. Internal: a public
    /// Split(string, int) would make VB's text.Split(".") ambiguous in the programs.
    /// </summary>
    internal static class StringChunkExtensions
    {
        /// <summary>
        /// The text in pieces of at most chunkSize characters, in order; an empty text gives none.
        /// </summary>
        public static IEnumerable<string> Split(this string text, int chunkSize)
        {
            for (var i = 0; i < text.Length; i += chunkSize)
                yield return text.Substring(i, Math.Min(chunkSize, text.Length - i));
        }
    }
}
