// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
using System;
using ServiceStack.Text;

namespace ServiceStack
{
    /// <summary>A reply outside 2xx: its status, body and, when the body carries one, its ResponseStatus.</summary>
    public class WebServiceException : Exception
    {
        public WebServiceException(string message, int statusCode, string statusDescription, string responseBody) : base(message)
        {
            StatusCode = statusCode;
            StatusDescription = statusDescription;
            ResponseBody = responseBody;
        }
        public int StatusCode { get; }
        public string StatusDescription { get; }
        public string ResponseBody { get; }
        public ResponseStatus ResponseStatus
        {
            get
            {
                try { return ResponseBody?.FromJson<ErrorBody>()?.ResponseStatus; }
                catch (Exception) { return null; }
            }
        }
        public string ErrorCode => ResponseStatus?.ErrorCode ?? StatusDescription;
        public string ErrorMessage => ResponseStatus?.Message;
        private class ErrorBody { public ResponseStatus ResponseStatus { get; set; } }
    }
}
