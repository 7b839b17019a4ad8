// Part of the CASHWeb proxy stand-in: the endpoint address and the binding timeouts the calls use.
using System;

namespace nl.cashweb.www
{
    public class ServiceEndpoint
    {
        public Uri Address { get; set; }
        public Binding Binding { get; } = new Binding();
    }

    public class Binding
    {
        public TimeSpan OpenTimeout { get; set; } = TimeSpan.FromMinutes(1);
        public TimeSpan CloseTimeout { get; set; } = TimeSpan.FromMinutes(1);
        public TimeSpan SendTimeout { get; set; } = TimeSpan.FromMinutes(1);
        public TimeSpan ReceiveTimeout { get; set; } = TimeSpan.FromMinutes(10);
    }
}
