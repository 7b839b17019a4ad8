/*
 * Request typed to a single Klant, selected by an integer Id.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class FetchByIDRequest : IRespondWith<Klant>
    {
        public int Id { get; set; }
    }
}
