/*
 * Request typed to a raw byte array, selected by an integer Id.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{

    public class GetBijlageRequest : IRespondWith<byte[]>

    {
        public int Id { get; set; }
    }
}
