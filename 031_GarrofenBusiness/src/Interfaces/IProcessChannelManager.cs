/*
 * Declares the disposable channel-manager contract: reservation import, nightly availability and
 * price updates, test booking calls, and one Update method per entity kind. Each Update method
 * takes an UpdateChannels item.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces
{
	public interface IProcessChannelManager : IDisposable
	{
		Task ImportReservations();
		
		/// <summary>
		/// Both ImportReservations overloads accept a call with no arguments; C# overload
		/// resolution then picks the parameterless one, because it needs no default argument filled
		/// in.
		/// </summary>
		Task ImportReservations(string xml = "");

		Task UpdateRecentReservationsInChannelManager();

		/// <summary>
		/// The IReportProgress overloads take a sink whose setters receive a percentage and a state
		/// string.
		/// </summary>
		Task UpdateAvailabilityNightly(IReportProgress reportProgress);

		Task UpdateAvailabilityNightly();

		Task UpdatePricesNightly(IReportProgress reportProgress, DateTime from, DateTime until);

		/// <summary>
		/// Variant that takes a list of Boekingstabel rows and one Accommodatie instead of a date
		/// range.
		/// </summary>
		Task UpdatePricesNightly(List<Boekingstabel> bijTeWerken, Accommodatie accommodatie);

		Task UpdatePricesNightly();

		Task TestNewBooking();

		Task TestModifyBooking();

		Task TestCancelBooking();

		Task UpdateRecentReservationInChannelManager(UpdateChannels updateChannel);

		Task UpdatePrice(UpdateChannels updateChannel);

		Task UpdateAccommodation(UpdateChannels updateChannel);

		Task UpdateAction(UpdateChannels updateChannel);

		Task UpdateRateplan(UpdateChannels updateChannel);

		Task UpdateCost(UpdateChannels updateChannel);

		Task UpdateGuest(UpdateChannels updateChannel);

		Task UpdateReservation(UpdateChannels updateChannel);

        Task UpdateGroup(UpdateChannels updateChannel);

        Task UpdateCountry(UpdateChannels updateChannel);

        Task UpdateLanguage(UpdateChannels updateChannel);

        Task UpdateArrangement(UpdateChannels updateChannel);

        Task UpdateSettings(UpdateChannels updateChannel);

        Task UpdateFeature(UpdateChannels updateChannel);
    }
}
