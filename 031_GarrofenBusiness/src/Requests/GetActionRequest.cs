/*
 * Request typed to one Actie, selected by an integer Id.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetActionRequest : IRespondWith<Actie>
    {
        public int Id { get; set; }
    }
}
