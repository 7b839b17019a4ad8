/*
 * IRequest carrying one UpdateChannels value in its lower-case updateChannel property.
 */
using Garrofen.Messaging.Interfaces;
using Garrofen.Data.Models;

namespace Garrofen.Business.Requests
{
    public class UpdateRecentReservationInCubilisRequest : IRequest
    {
        public UpdateChannels updateChannel { get; set; }
    }
}
