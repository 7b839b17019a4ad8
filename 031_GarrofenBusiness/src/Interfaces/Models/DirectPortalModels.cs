/*
 * XML-RPC data shapes made of plain public lowercase fields, which XML-RPC.NET maps to struct
 * members by name. Dates, rates and most counts travel as strings, so callers parse them. The PC,
 * PN and PS rows all key on an int accommodationId plus a date string, and Price, Reservation and
 * Configuration describe quotes, bookings and setups.
 */
using System;

using CookComputing.XmlRpc;

namespace Garrofen.Business.Interfaces.Models
{
    public class PC   // ProductConfiguration
    {
        public int accommodationId;
        public string configurationId;
        public string date;
        public string rate;
        public int duration;
        public int status;
    }

    public class PN
    {
        public int accommodationId;
        public string date;
        public string rate;  // Bedrag
        public int minStay;
        public int allowArrival; // 0,1
    }
    /// <summary>
    /// The last four fields carry XmlRpcMissingMapping(Ignore), so a struct without them still
    /// deserializes and they stay null; the other four have no such attribute.
    /// </summary>
    public class Price
    {
        public string description;
        public string pricePer;
        /// <summary>
        /// amount is typed object, so callers must check its runtime type before treating it as a
        /// number.
        /// </summary>
        public object amount;
        public string total;

        [XmlRpcMissingMapping(MappingAction.Ignore)]
        public string roomCode;

        [XmlRpcMissingMapping(MappingAction.Ignore)]
        public string multiplier;

        [XmlRpcMissingMapping(MappingAction.Ignore)]
        public DateTime? arrival;

        [XmlRpcMissingMapping(MappingAction.Ignore)]
        public DateTime? departure;
    }

    public class PS
    {
        public int accommodationId;
        public string date;
        public string rateSpot;
        public string ratePerson;
        public int minStay;
        public int allowArrival;
    }

    /// <summary>
    /// Every field except persons is a string, duration and accommodations included, so numeric use
    /// needs parsing.
    /// </summary>
    public class Reservation 
    {
        public string resnr;
        public string created;
        public string arrival;
        public string accommodationId;
        public string offer;
        public string duration; // number of days
        public string accommodations; // number of rooms
        public int persons;
        public string price;
    }

    /// <summary>
    /// The seven arrive fields are strings, one per weekday, like every other field in this class.
    /// </summary>
    public class Configuration
    {
        public string configurationId;
        public string name;
        public string duration;
        public string rate;
        public string validFrom;
        public string validTill;
        public string arriveMonday;
        public string arriveTuesday;
        public string arriveWednesday;
        public string arriveThursday;
        public string arriveFriday;
        public string arriveSaturday;
        public string arriveSunday;
    }
}
