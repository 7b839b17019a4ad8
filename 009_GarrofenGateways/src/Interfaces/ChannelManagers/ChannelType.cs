/*
 * Channels that reservations and updates come from or go to; each gateway factory takes one to
 * pick its gateway. Every member has an explicit number, so adding or reordering members never
 * renumbers existing ones; 13 to 19 go unused. Description and Display give the name shown to
 * users.
 */
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace Garrofen.Gateways.Interfaces.ChannelManagers
{
    public enum ChannelType
    {
        /// <summary>
        /// Zero, and so the value of any ChannelType field never set, displays as Onbekend.
        /// </summary>
        [Description("Onbekend"), Display(Name = "Onbekend")]
        Invalid = 0,
        [Description("Booking.com"), Display(Name = "Booking.com")]
        BookingCom = 1,
        [Description("SmartHotel"), Display(Name = "SmartHotel")]
        SmartHotel = 2,
        [Description("Cubilis"), Display(Name = "Cubilis")]
        Cubilis = 3,
        /// <summary>
        /// Shown as Travelbase. The Travelbase alias below shares value 4, so parsing either name
        /// gives this member, and ToString on 4 may print either name.
        /// </summary>
        [Description("Travelbase"), Display(Name = "Travelbase")]
        Tor = 4,
        [Description("Airbnb"), Display(Name = "Airbnb")]
        Airbnb = 5,
        [Description("Belvilla"), Display(Name = "Belvilla")]
        Belvilla = 6,
        [Description("Hotelier.io"), Display(Name = "Hotelier.io")]
        HotelierIo = 7,
        [Description("Atraveo"), Display(Name = "Atraveo")]
        Atraveo = 8,
        [Description("Etraveli"), Display(Name = "Etraveli")]
        Etraveli = 9,
        [Description("Cloudbeds"), Display(Name = "Cloudbeds")]
        CloudbedsServer = 10,
        [Description("Thomas"), Display(Name = "Thomas")]
        Thomas = 11,
        /// <summary>
        /// Other name of Tor, as ReadTorV3Reservations writes it (Tor displays as Travelbase).
        /// </summary>
        Travelbase = Tor,
        /// <summary>
        /// Numbered explicitly, because the alias above sits between Thomas and this member.
        /// </summary>
        [Description("AtLeisure"), Display(Name = "AtLeisure")]
        AtLeisure = 12,
        /// <summary>
        /// Channels 032's channel reservation imports test.
        /// </summary>
        [Description("Webhotelier"), Display(Name = "Webhotelier")]
        Webhotelier = 20,
        [Description("Lastminute"), Display(Name = "Lastminute")]
        Lastminute = 21,
        [Description("Direct booking API"), Display(Name = "Direct booking API")]
        DirectBookingApi = 22,
        [Description("Google Hotel Ads"), Display(Name = "Google Hotel Ads")]
        GoogleHotelAds = 23
    }
}
