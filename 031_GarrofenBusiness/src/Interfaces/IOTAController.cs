/*
 * Declares the disposable asynchronous contract over the Garrofen.OTA request and response
 * classes. It covers guest lookup, fetching updates and marking them received, and
 * request/response queries for accommodations, rate plans, prices, costs, reservations and
 * reference data. A call for removing non-existing prices completes the set. Each method takes a
 * single request object. GetGuest returns a Guest directly, while MarkUpdateRecieved and
 * RemoveNonExistingPrices return only a bool.
 */
using System;
using System.Threading.Tasks;
using Garrofen.OTA.Classes;
using Garrofen.OTA.Classes.Definitions;

namespace Garrofen.Business.Interfaces
{
    public interface IOTAController : IDisposable
	{
        Task<Guest> GetGuest(GetGuest request);
        Task<GetUpdatesResponse> GetUpdates(GetUpdates request);
        Task<bool> MarkUpdateRecieved(MarkUpdateReceived request);
        Task<ArrangementsResponse> Arrangements(Garrofen.OTA.Classes.ArrangementsRequest request);
        Task<AccommodationsResponse> Accommodations(AccommodationsRequest request);
        Task<ActionsResponse> Actions(ActionsRequest request);
        Task<RateplansResponse> Rateplans(RateplansRequest request);
        Task<PricesResponse> Prices(PricesRequest request);
        Task<CostsResponse> Costs(CostsRequest request);
        Task<GuestsResponse> Guests(GuestsRequest request);
        Task<ReservationsResponse> Reservations(ReservationsRequest request);
        Task<CountriesResponse> Countries(CountriesRequest request);
        Task<LanguagesResponse> Languages(LanguagesRequest request);
        Task<ParkSettingsResponse> ParkSettings(ParkSettingsRequest request);
        Task<FeaturesResponse> Features(FeaturesRequest request);
        Task<GroupResponse> Groups(GroupsRequest request);
        Task<bool> RemoveNonExistingPrices(RemoveNonExistingPricesRequest request);
    }
}
