/*
 * Asks for one Arrangement by Id; Id is nullable, so it may be absent.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class ArrangementByIDRequest : IRespondWith<Arrangement>
    {
        public int? Id { get; set; }
    }
}
