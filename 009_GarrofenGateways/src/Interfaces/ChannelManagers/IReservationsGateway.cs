/*
 * Reservation import for one channel: fetch new and modified bookings as ChannelReservation, then
 * report per batch whether importing them succeeded or failed. Each fetch has four overloads: no
 * filter, one reservation number, a set of hotel codes, or changes since a date, optionally
 * narrowed to hotel codes. The Map methods turn a channel's XML into the same objects without
 * fetching.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Gateways.Interfaces.ChannelManagers
{
    public interface IReservationsGateway
    {
        IEnumerable<ChannelReservation> MapNewReservationsXmlToChannelReservation(string xml);
        IEnumerable<ChannelReservation> MapModifiedReservationsXmlToChannelReservation(string xml);
        Task<IEnumerable<ChannelReservation>> GetNewReservationsAsync();
        Task<IEnumerable<ChannelReservation>> GetNewReservationsAsync(string reservationNumber);
        Task<IEnumerable<ChannelReservation>> GetNewReservationsAsync(IEnumerable<string> hotelCodes);
        /// <summary>
        /// hotelCodes defaults to null, so a call with only a date resolves to this overload.
        /// </summary>
        Task<IEnumerable<ChannelReservation>> GetNewReservationsAsync(DateTime changedSince, IEnumerable<string> hotelCodes = null);

        Task<IEnumerable<ChannelReservation>> GetModifiedReservationsAsync();
        Task<IEnumerable<ChannelReservation>> GetModifiedReservationsAsync(string reservationNumber);
        Task<IEnumerable<ChannelReservation>> GetModifiedReservationsAsync(IEnumerable<string> hotelCodes);
        Task<IEnumerable<ChannelReservation>> GetModifiedReservationsAsync(DateTime changedSince, IEnumerable<string> hotelCodes = null);

        /// <summary>
        /// Separate success and failure calls for the new and the modified batches.
        /// </summary>
        Task ConfirmImportNewReservationsSuccess(IEnumerable<ChannelReservation> reservations);
        Task ConfirmImportNewReservationsFailure(IEnumerable<ChannelReservation> reservations);
        Task ConfirmImportModifiedReservationsSuccess(IEnumerable<ChannelReservation> reservations);
        Task ConfirmImportModifiedReservationsFailure(IEnumerable<ChannelReservation> reservations);
    }
}
