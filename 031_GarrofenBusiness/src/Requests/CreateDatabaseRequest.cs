/*
 * Empty command, like CleanLoginsRequest, with no fields or result type.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class CreateDatabaseRequest : IRequest
    {
    }
}
