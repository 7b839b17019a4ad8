/*
 * Empty request whose result is a single string.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class NextCustomerCodeRequest : IRespondWith<string>
    {
    }
}
