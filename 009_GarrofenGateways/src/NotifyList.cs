/*
 * One building in a notification request, with its next booking date and a Confidential flag.
 */
using System;

namespace Garrofen.Gateways
{
    public class NotifyList
    {
        public string Building_id { get; set; }
        public DateTime NextBookingDate { get; set; }
        public bool Confidential { get; set; }

    }
}
