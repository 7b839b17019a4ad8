/*
 * Declares an asynchronous client for a platform's request and response operations. Most methods
 * take a request object and return a matching response, covering accommodations, arrangements,
 * rate plans, prices, reservations, guests, costs and reference data such as countries and
 * languages. Init takes a username and password as plain strings. GetGuest looks up a single guest
 * by id, and RemoveNonExistingPrices and MarkUpdateReceived report only a bool.
 */
using Garrofen.OTA.Classes;
using Garrofen.OTA.Classes.Definitions;
using System.Threading.Tasks;

namespace Garrofen.Business.Helpers
{
    public interface IGarrofenPlatformHelper
    {
        void Init(string username, string password);
        Task<AccommodationsResponse> Accommodations(AccommodationsRequest request);
        Task<ActionsResponse> Actions(ActionsRequest request);
        Task<ArrangementsResponse> Arrangements(Garrofen.OTA.Classes.ArrangementsRequest request);
        Task<ParkSettingsResponse> ParkSettings(ParkSettingsRequest request);
        Task<CostsResponse> Costs(CostsRequest request);
        Task<CountriesResponse> Countries(CountriesRequest request);
        Task<GuestsResponse> Guests(GuestsRequest request);
        Task<LanguagesResponse> Languages(LanguagesRequest request);
        Task<RateplansResponse> Rateplans(RateplansRequest request);
        Task<PricesResponse> Prices(PricesRequest request);
        Task<bool> RemoveNonExistingPrices(RemoveNonExistingPricesRequest request);
        Task<ReservationsResponse> Reservations(ReservationsRequest request);
        Task<GetUpdatesResponse> GetUpdates(GetUpdates request);
        Task<bool> MarkUpdateReceived(MarkUpdateReceived request);
        Task<Guest> GetGuest(int id);
        Task<FeaturesResponse> Features(FeaturesRequest req);
        Task<GroupResponse> Groups(GroupsRequest req);
    }
}
