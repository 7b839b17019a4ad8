/*
 * Carries an AccountDto and the user name recorded as the changer, with no result type.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class EditAccountRequest : IRequest
    {
        public AccountDto Account { get; set; }
        public string ChangedByUserName { get; set; }
    }
}
