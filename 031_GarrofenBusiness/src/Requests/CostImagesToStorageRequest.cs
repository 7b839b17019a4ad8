/*
 * An IRequest message rather than an IRespondWith one, carrying only an account name.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class CostImagesToStorageRequest : IRequest
    {
        public string AccountName { get; set; }
    }

}
