/*
 * Data shapes for a business and its locations; each business has a currency code and locations
 * with country and timezone.
 */
using System.Collections.Generic;

namespace Garrofen.Lightspeed
{
    public class BusinessLocation
    {
        public string blName { get; set; }
        /// <summary>
        /// Held as long, matching the businessLocationId parameters of the controller methods.
        /// </summary>
        public long blId { get; set; }
        public string country { get; set; }
        public string timezone { get; set; }
    }

    public class BusinessList
    {
        public string businessName { get; set; }
        public int businessId { get; set; }
        public string currencyCode { get; set; }
        public List<BusinessLocation> businessLocations { get; set; }
    }
}
