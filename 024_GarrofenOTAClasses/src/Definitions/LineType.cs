using System;
using System.Runtime.Serialization;

namespace Garrofen.OTA.Classes.Definitions
{
    /// <summary>
    /// Integer values are part of the contract; Tekst (0) is the default for a line with no type
    /// set.
    /// </summary>
    [DataContract]
    public enum LineType
    {
        Tekst = 0,
        Accommodation = 1,
        Object = 2,
        Cost = 3,
        Arrangement = 4,
        AccommodationWithSublines = 5,
        /// <summary>
        /// Other names, as 032's GetExtraDataForReservationRequestHandler writes them: the rented
        /// accommodation, the composite accommodation holding others, and a cost line.
        /// </summary>
        Room = Accommodation,
        IncludedAccommodation = AccommodationWithSublines,
        Addition = Cost
    }
}
