/*
 * Declares two requests: one typed to a Klant result that names a KlantType, and one typed to a
 * List of Reservering that carries an optional last-sync time.
 */
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class CreateCustomerRequest : IRespondWith<Klant>
    {
        public KlantType CustomerType { get; set; }
    }

    public class CurrentReservationsAndArrivalsRequest : IRespondWith<List<Reservering>>
    {
        public CurrentReservationsAndArrivalsRequest(DateTime? lastSync)
        {
            LastSync = lastSync;
        }

        public DateTime? LastSync { get; set; }
    }
}
