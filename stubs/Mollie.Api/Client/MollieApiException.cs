// Stand-in for the Mollie.Api client (not served here): only the members this project calls.
using System;

namespace Mollie.Api.Client
{
    public class MollieApiException : Exception
    {
        public MollieApiException(MollieErrorMessage details) : base(details.Detail ?? details.Title) { Details = details; }
        public MollieErrorMessage Details { get; }
    }
}
