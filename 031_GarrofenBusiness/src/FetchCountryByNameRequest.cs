/*
 * Immutable request for one Land by name. Name is get-only and is fixed by the constructor, which
 * does not check for null.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class FetchCountryByNameRequest : IRespondWith<Land>
    {
        public FetchCountryByNameRequest(string name)
        {
            Name = name;
        }

        public string Name { get; }
    }
}
