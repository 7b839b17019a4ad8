/*
 * Holds a SinceInMinutes count for a List<Reservering> result.
 */
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class NewReservationsRequest : IRespondWith<List<Reservering>>
    {
        /// <summary>
        /// The constructor requires the count; there is no parameterless form.
        /// </summary>
        public NewReservationsRequest(int sinceInMinutes)
        {
            SinceInMinutes = sinceInMinutes;
        }

        public int SinceInMinutes { get; set; }
    }
}
