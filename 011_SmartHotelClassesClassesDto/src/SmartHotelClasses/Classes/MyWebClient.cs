/*
 * WebClient subclass that widens the allowed TLS versions, gives each request a 30-minute timeout
 * and retries string uploads with growing delays.
 */
using System;
using System.Net;
using System.Threading;

namespace SmartHotelClasses.Classes
{
    public class MyWebClient : WebClient
    {
        public MyWebClient()
        {
            // SecurityProtocol is a static, process-wide setting, so constructing any instance
            // changes it for every later connection in the process.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;
        }

        protected override WebRequest GetWebRequest(Uri address)
        {
            var webRequest = base.GetWebRequest(address);
            // The value is in milliseconds, so 1800000 gives 30 minutes.
            webRequest.Timeout = 1800000;
            return webRequest;
        }

        public string UploadStringWithRetry(string address, string data)
        {
            var retryCount = 0;
            while (true)
            {
                try
                {
                    return UploadString(address, data);
                }
                catch
                {
                    // Any exception counts as a failure. After failures 1, 2 and 3 it waits 1, 2
                    // and 3 seconds and retries; the fourth failure waits 4 seconds and then
                    // rethrows with the original stack trace.
                    retryCount++;
                    Thread.Sleep(1000 * retryCount);
                    if (retryCount > 3)
                    {
                        throw;
                    }
                }
            }
        }
    }
}
