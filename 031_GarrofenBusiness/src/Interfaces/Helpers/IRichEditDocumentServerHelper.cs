/*
 * Turns RTF text into readable text; implementations are IDisposable.
 */
using System;

namespace Garrofen.Business.Interfaces.Helpers;

public interface IRichEditDocumentServerHelper : IDisposable
{
    string ConvertRTFToReadableText(string RTFText);
}
