/*
 * Three owner-dashboard requests, for revenue, bookings and occupancy, share the same identity
 * fields: Email, UserAuthId, Year, ObjectID and OwnerID. Each adds its own extra fields and
 * declares its own response type from Garrofen.Dto. The ints default to 0 and the strings and
 * lists to null when unset.
 */
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;

namespace Garrofen.Business
{
    public class GetOwnerDashboardRevenueRequest : IRespondWith<GetOwnerDashboardRevenueResponse>
    {
        public string Email { get; set; }
        public string UserAuthId { get; set; }
        public int Year { get; set; }
        public int ObjectID { get; set; }
        public int OwnerID { get; set; }
        /// <summary>
        /// The revenue request has only this group list; the occupancy request pairs a similar list
        /// with a SelectGroup flag.
        /// </summary>
        public List<int> AlsoSelectGroups { get; set; }
    }

    public class GetOwnerDashboardBookingsRequest : IRespondWith<GetOwnerDashboardBookingsResponse>
    {
        public string Email { get; set; }
        public string UserAuthId { get; set; }
        public int Year { get; set; }
        public int ObjectID { get; set; }
        public int OwnerID { get; set; }
        /// <summary>
        /// These four fields exist only on the bookings request. Each is nullable or a string, so
        /// they stay unset unless a caller fills them.
        /// </summary>
        public int? ProcessReservationId { get; set; }
        public DateTime? AcceptedDate { get; set; }
        public DateTime? DeclinedDate { get; set; }
        public string DeclinedReason { get; set; }
    }

    public class GetOwnerDashboardOccupancyRequest : IRespondWith<GetOwnerDashboardOccupancyResponse>
    {
        public string Email { get; set; }
        public string UserAuthId { get; set; }
        public int Year { get; set; }
        public int ObjectID { get; set; }
        public int OwnerID { get; set; }
        /// <summary>
        /// A plain bool that defaults to false, next to the same AlsoSelectGroups list the revenue
        /// request has.
        /// </summary>
        public bool SelectGroup { get; set; }
        public List<int> AlsoSelectGroups { get; set; }
    }
}
