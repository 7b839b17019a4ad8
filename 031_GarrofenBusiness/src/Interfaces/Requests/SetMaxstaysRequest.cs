/*
 * Carries nullable From, Until and AccommodationId plus a Channel under IRequest; each nullable
 * field stays null unless set.
 */
using System;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class SetMaxstaysRequest : IRequest
    {
        public DateTime? From { get; set; }
        public DateTime? Until { get; set; }
        public int? AccommodationId { get; set; }
        public Channel Channel { get; set; }
    }
}
