// Stand-in for the Exact Online .NET client (not served here): only the members this project calls.
using System;

namespace ExactOnline.Client.Sdk.Exceptions
{
    public class NotFoundException : Exception
    {
        public NotFoundException(string message) : base(message) { }
    }
}
