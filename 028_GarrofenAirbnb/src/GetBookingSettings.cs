/*
 * Request built from BookingSetting fields alone, whose reply is a ListingBookingSettings.
 */
using Garrofen.Airbnb.Models;
using ServiceStack;
using System.Runtime.Serialization;

namespace Garrofen.Airbnb
{
    [DataContract]
    public class GetBookingSettings : BookingSetting, IReturn<ListingBookingSettings>
    {
    }
}
