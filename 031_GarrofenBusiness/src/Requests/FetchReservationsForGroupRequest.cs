/*
 * Declares a request typed to FetchReservationsForGroupResult, which pairs a Reservering list with
 * an accommodation count; the request selects either group ids or the whole park for one year.
 */
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class FetchReservationsForGroupResult
    {
        public List<Reservering> Reservations { get; set; }
        public int AccommodationCount { get; set; }
    }

    public class FetchReservationsForGroupRequest : IRespondWith<FetchReservationsForGroupResult>
    {
        /// <summary>
        /// This constructor leaves WholePark false, and the bool constructor below leaves GroupId
        /// null.
        /// </summary>
        public FetchReservationsForGroupRequest(int[] groupId, int year)
        {
            GroupId = groupId;
            Year = year;
        }

        public FetchReservationsForGroupRequest(bool wholePark, int year)
        {
            WholePark = wholePark;
            Year = year;
        }

        public bool WholePark { get; }
        public int[] GroupId { get; }
        public int Year { get; }
    }
}
