/*
 * Converts RTF to plain text with one DevExpress RichEditDocumentServer kept for the helper's
 * lifetime. Input without an RTF header is returned unchanged, and any exception, including one
 * from null input, yields null.
 */
using Garrofen.Business.Interfaces.Helpers;
using DevExpress.XtraRichEdit;
using System;

namespace Garrofen.Business.Helpers
{
    public class RichEditDocumentServerHelper : IRichEditDocumentServerHelper, IDisposable
    {
        private RichEditDocumentServer _server = new RichEditDocumentServer();

        public string ConvertRTFToReadableText( string RTFText )
        {
            try
            {

                // Dispose sets the server to null, so a call after disposal builds a fresh one
                // instead of failing.
                if ( _server == null )
                {
                    _server = new RichEditDocumentServer();
                }
                // The verbatim literal holds a real backslash followed by "rtf". The regular
                // literal reads \r as a carriage-return escape, so both spellings of the header
                // are accepted.
                if ( RTFText.StartsWith( @"{\rtf" ) || RTFText.StartsWith( "{\rtf" ) ) // as editing uses a slash wel need to check both
                {
                    _server.RtfText = RTFText;
                    return _server.Text;
                }
                else
                {
                    return RTFText;
                }
            }
            catch ( Exception )
            {
                return null;
            }
        }

        public void Dispose()
        {
            if ( _server != null)
            {
                _server.Dispose();
                _server = null;
            }            
        }
    }
}
