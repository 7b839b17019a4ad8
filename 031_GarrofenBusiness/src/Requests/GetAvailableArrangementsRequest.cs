/*
 * Takes one OTA Reservation and is answered with pairs of an Arrangement and a ReserveringRegel.
 */
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes.Definitions;
using Arrangement = Garrofen.Data.Models.Arrangement;

namespace Garrofen.Business.Requests
{
    public class GetAvailableArrangementsRequest : IRespondWith<IEnumerable<Tuple<Arrangement, ReserveringRegel>>>
    {
        public Reservation Reservation { get; set; }
    }
}
