/*
 * Holds an access token with its refresh token, expiry and user id, plus result pages of
 * reservations or listings, each carrying its own paging data.
 */
using Garrofen.Airbnb;
using System.Collections.Generic;

namespace Garrofen.Airbnb
{
    public class AirbnbAccessToken
    {
        public string access_token { get; set; }

        public int expires_at { get; set; }

        public string refresh_token { get; set; }

        public string user_id { get; set; }

    }

    public class ReservationList
    {
        public List<Models.Reservation> reservations { get; set; }
        public Paging paging { get; set; }
    }

    /// <summary>
    /// One paging shape is shared by ReservationList and ListingResult, so changing it affects both
    /// result types.
    /// </summary>
    public class Paging
    {
        public int total_count { get; set; }
        public int limit { get; set; }
        public object prev_offset { get; set; }
        public object next_offset { get; set; }
        public string next_cursor { get; set; }
    }

    public class ListingResult
    {
        public List<Models.AirbnbListing> listings { get; set; }
        public Models.AirbnbListing listing { get; set; }
        public Paging paging { get; set; }
    }
}
