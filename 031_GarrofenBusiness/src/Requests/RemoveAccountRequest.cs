/*
 * Names one account id and declares no result type.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class RemoveAccountRequest : IRequest
    {
        public int AccountID { get; set; }
    }
}
