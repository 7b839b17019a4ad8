/*
 * Request built from PricingSetting fields, answered with a ListingPriceSettings.
 */
using Garrofen.Airbnb.Models;
using ServiceStack;

namespace Garrofen.Airbnb
{
    public class GetPriceSettings : PricingSetting, IReturn<ListingPriceSettings>
    {
    }
}
