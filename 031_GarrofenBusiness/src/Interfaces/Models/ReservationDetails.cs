/*
 * Holds one reservation as flat public members for exchange over XML-RPC through the
 * CookComputing.XmlRpc library. Dates, the price and the commission are plain strings, so no
 * parsing or validation happens here, and only persons is numeric. Guests and prices arrive as
 * arrays of further model types.
 */
namespace Garrofen.Business.Interfaces.Models
{
    public class ReservationDetails
    {
        public string resnr;
        public string created;
        public string arrival;
        public string accommodationId;
        public string code;
        public string offer;
        public string configuration;
        public string service;
        public string duration;
        public string accommodations;
        public int persons;
        public string price;
        public string commission;
        public string clientCompany;
        public string clientInitials;
        public string clientInfix;
        public string clientLastname;
        public string clientFirstname;
        public string clientGender;
        public string clientBirthdate;
        public string clientAddress;
        public string clientZipcode;
        public string clientCity;
        public string clientCountry;
        public string clientPhone;
        public string clientEmail;
        /// <summary>
        /// Ignore lets an incoming struct that lacks this member still map. It is set on source,
        /// memo, UniqueID and guests, while prices has no such attribute and keeps the library's
        /// default handling.
        /// </summary>
        [CookComputing.XmlRpc.XmlRpcMissingMapping(CookComputing.XmlRpc.MappingAction.Ignore)]
        public string source { get; set; }
        [CookComputing.XmlRpc.XmlRpcMissingMapping(CookComputing.XmlRpc.MappingAction.Ignore)]
        public string memo { get; set; }

        [CookComputing.XmlRpc.XmlRpcMissingMapping(CookComputing.XmlRpc.MappingAction.Ignore)]
        public string UniqueID { get; set; }
        [CookComputing.XmlRpc.XmlRpcMissingMapping(CookComputing.XmlRpc.MappingAction.Ignore)]
        public Guest[] guests;
        public Price[] prices;
    }
}
