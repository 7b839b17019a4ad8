/*
 * Carries the resGuid string and declares an int as its reply type.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetOustandingAmount : IRespondWith<int>
    {
        public string resGuid { get; set; }
    }
}
