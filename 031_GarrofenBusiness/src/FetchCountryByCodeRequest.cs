/*
 * Immutable request for one Land by code; both properties are get-only and are set only by the
 * constructors.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class FetchCountryByCodeRequest : IRespondWith<Land>
    {
        public FetchCountryByCodeRequest(string code)
        {
            Code = code;
            // The one-argument form defaults to 3, so new FetchCountryByCodeRequest("ABC") equals
            // calling the other constructor with ("ABC", 3). Neither constructor checks Code
            // against the length.
            NumberOfCharacters = 3;
        }

        public FetchCountryByCodeRequest(string code, int numberOfCharacters)
        {
            Code = code;
            NumberOfCharacters = numberOfCharacters;
        }

        public string Code { get; }
        public int NumberOfCharacters { get; }
    }
}
