/*
 * Asks for a string result for one database ID.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class OpenDatabaseRequest : IRespondWith<string>
    {
        public int ID { get; set; }
    }
}
