/*
 * Request carrying one Reservering; it implements IRequest, so its interface declares no reply
 * type.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class ImportTicketsRequest : IRequest
    {
        public ImportTicketsRequest()
        { }
        public Reservering Reservering { get; set; }
    }
}
