// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
using System;

namespace ServiceStack.FluentValidation
{
    public class ValidationException : ArgumentException
    {
        public ValidationException(string message) : base(message) { }
    }
}
