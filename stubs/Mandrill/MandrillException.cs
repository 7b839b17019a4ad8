// Stand-in for the Mandrill.net client (not served here): only the members this project calls.
using System;
using Newtonsoft.Json.Linq;

namespace Mandrill
{
    public class MandrillException : Exception
    {
        public MandrillException(int statusCode, string body) : base(MessageOf(body) ?? "Mandrill call failed with status " + statusCode)
        {
            StatusCode = statusCode;
            Body = body;
        }
        public int StatusCode { get; }
        public string Body { get; }
        private static string MessageOf(string body)
        {
            try { return (string)JObject.Parse(body)["message"]; } catch (Exception) { return null; }
        }
    }
}
