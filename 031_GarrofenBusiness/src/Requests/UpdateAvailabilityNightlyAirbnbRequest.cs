/*
 * Dataless IRequest; only its type tells it apart from other messages.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class UpdateAvailabilityNightlyAirbnbRequest : IRequest
    {
    }
}
