/*
 * Registers a database name and display name under an account and product id, with no declared
 * result type.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class AddDatabaseRequest : IRequest
    {
        public int AccountID { get; set; }
        public string DatabaseName { get; set; }
        public string DisplayName { get; set; }
        public int ProductId { get; set; }
    }
}
