/*
 * Memberless IRequest; nothing travels with it beyond its type.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class UpdatePricesNightlyBookingComRequest : IRequest
    {
    }
}
