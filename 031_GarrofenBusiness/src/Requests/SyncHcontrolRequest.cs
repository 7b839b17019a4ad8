/*
 * Dataless IRequest; its type alone identifies the message.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class SyncHcontrolRequest : IRequest
    {
    }
}
