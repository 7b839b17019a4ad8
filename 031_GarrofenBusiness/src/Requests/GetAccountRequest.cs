/*
 * Asks for one AccountDto by user name and database id.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetAccountRequest : IRespondWith<AccountDto>
    {
        public string UserName { get; set; }
        public int DatabaseId { get; set; }
    }
}
