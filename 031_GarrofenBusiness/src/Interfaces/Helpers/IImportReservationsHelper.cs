/*
 * Gives the steps for importing a ChannelReservation as a local Reservering. These cover finding
 * an existing reservation, filling Klant data, and adding accommodation, traveller, service and
 * child-count data. Further steps choose a rate plan, set the price calculation, update
 * availability, apply a tour operator with costs, and log the import against the internal
 * reservation id.
 */
using Garrofen.Data;
using Garrofen.Data.Models;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces.Helpers
{
    public interface IImportReservationsHelper
    {
        Accommodatie AddAccommodationRegel(ChannelReservation reservation, List<Accommodatie> bookableAccommodations, ChannelRoom room);
        void AddReiziger(ChannelPerson guest, Klant klant, int? accommodationId = null);
        void AddServiceRegel(int? accommodationId, ChannelService service);
        Klant FillKlantData(ChannelReservation reservation, Klant klant);
        Task<Reservering> GetExistingReservation(ChannelReservation reservation);
        int GetRatePlanId(ChannelReservation reservation, ChannelRoom room, int? accommodationId);
        void UpdateAvailability(ChannelReservation reservation, Reservering reservering = null);
        /// <summary>
        /// The controller is passed as a plain object, so the compiler does not check its type.
        /// </summary>
        void SetController(object controller);
        void SetPriceCalculation(ChannelReservation reservation, ChannelRoom room, int regel);
        Task AddChannelReservationLog(ChannelReservation reservation, int internalReservationId);
        void AddChildrenCounts(IEnumerable<ChannelChild> children);
        Task ApplyTouroperatorWithCosts(ChannelReservation channelReservation);
    }
}
