/*
 * Records requests to push changes to external channels as UpdateChannels rows and optionally
 * announces them through a queue command. Each public method builds one row per requested channel
 * (one per channel and accommodation in the array overload of UpdatePrices) and hands the list to
 * CommitAndQueueWork. That method drops rows for channels that GetUsedChannels does not report as
 * in use, inserts and commits the rest, and then, when DeliverMessageDirect is true, sends a
 * command with the new row ids. The unit of work is shared by all calls and disposed with the
 * helper.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;
using System.Threading.Tasks;
using Unity;
using Unity.Resolution;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Helpers
{
	public class UpdateChannelsHelper : IUpdateChannelsHelper
	{
		/// <summary>
		/// Child container built by the first constructor; it stays null with the second
		/// constructor, which is why Dispose uses a null check.
		/// </summary>
		private readonly IUnityContainer _container;
		private readonly IUnitOfWork _unitOfWork;
		/// <summary>
		/// Only resolved by the container constructor, so it is set only when delivery starts out
		/// enabled.
		/// </summary>
		private readonly IDeliverQueueCommand _commandDeliverer;

		/// <summary>
		/// When true, CommitAndQueueWork sends a ChannelManagerUpdateIdsCommand after committing;
		/// when false, rows are only saved.
		/// </summary>
		public bool DeliverMessageDirect { get; set; } = true;

		public UpdateChannelsHelper(IUnityContainer container)
		{
			// Dependencies are resolved from a child container created for this helper, and
			// Dispose disposes that child container along with the unit of work.
			_container = container.CreateChildContainer();
			_unitOfWork = _container.Resolve<IUnitOfWork>();
			_unitOfWork.SetForBulkOperations();
			_commandDeliverer = _container.Resolve<IDeliverQueueCommand>();
		}

		public UpdateChannelsHelper(IUnitOfWork unitOfWork)
		{
			_unitOfWork = unitOfWork;
			// The helper takes ownership of the passed-in unit of work: Dispose disposes it, so
			// callers should not keep using it afterwards.
			_unitOfWork.SetForBulkOperations();
			// This constructor resolves no command deliverer, so direct delivery is turned off.
			DeliverMessageDirect = false;
		}

		/// <summary>
		/// Returns only the channels that have the settings they need. Garrofen and Website are
		/// always included; each other channel is added only when at least one settings,
		/// accommodation or park row qualifies.
		/// </summary>
		private Channel[] GetUsedChannels()
		{
			// Each check is registered as a deferred Any with FutureValue; Z.EntityFramework.Plus
			// batches pending future queries and runs them together when the first Value is read
			// at the if statements below.
			var smartHotelByGeneralSettings = _unitOfWork.Instelling.FindWhere(s => !string.IsNullOrEmpty(s.SmartHotelPassword) &&
				!string.IsNullOrEmpty(s.SmartHotelAPIKey) &&
				!string.IsNullOrEmpty(s.SmartHotelHotelCode) &&
				!string.IsNullOrEmpty(s.SmartHotelUrl)).DeferredAny().FutureValue();

			var cubilisSettingsExists = _unitOfWork.Instelling.FindWhere(s =>
				string.IsNullOrEmpty(s.CubilisEmail) == false &&
				string.IsNullOrEmpty(s.CubilisPassword) == false &&
				s.CubilisBijwerken
			).DeferredAny().FutureValue();

			// Travelbase counts as used when an accommodation has a TorType above 3 and a
			// non-empty TorCode.
			var top = _unitOfWork.Accommodatie.FindWhere(t =>
				t.TorType > 3 &&
				t.TorCode != null &&
				t.TorCode != ""
			).DeferredAny().FutureValue();

			var webhotelierSettingsExists = _unitOfWork.Instelling.FindWhere(
				s => !string.IsNullOrEmpty(s.WebhotelierPassword) && !string.IsNullOrEmpty(s.WebhotelierUsername)
			).DeferredAny().FutureValue();

#pragma warning disable format
			var atLeisure = _unitOfWork.Accommodatie.FindWhere(t =>
				!string.IsNullOrEmpty(t.ATLCode) &&
				!string.IsNullOrEmpty(t.ATLUsername) &&
				!string.IsNullOrEmpty(t.ATLPassword)).DeferredAny().FutureValue();

			// Exact and CatControlLock are detected from per-accommodation channel settings of
			// their ChannelType with a non-empty identifier, not from the general settings.
			var exactSettings = _unitOfWork.AccommodatieChannelSetting.FindWhere(t =>
				!string.IsNullOrEmpty(t.ChannelAccommodatieIdentifier) &&
				t.ChannelType == (int)ChannelImplementatie.Exacttogo).DeferredAny().FutureValue();

			var iCal = _unitOfWork.Accommodatie.FindWhere(t =>
				!string.IsNullOrEmpty(t.ICalCalendars)).DeferredAny().FutureValue();

			var catCotrolLock = _unitOfWork.AccommodatieChannelSetting.FindWhere(t =>
				!string.IsNullOrEmpty(t.ChannelAccommodatieIdentifier) &&
				t.ChannelType == (int)ChannelImplementatie.CatControlLock).DeferredAny().FutureValue();

			// Legionella is enabled by any park flagged GarrofenPlatformClient.
			var legionella = _unitOfWork.Park.FindWhere(p => p.GarrofenPlatformClient).DeferredAny().FutureValue();
			var channels = new List<Channel>
			{
				Channel.Garrofen,
				Channel.Website
			};

			// Reading the first Value triggers the batched queries; the later Value reads use the
			// results already fetched.
			if (smartHotelByGeneralSettings.Value)
				channels.Add(Channel.SmartHOTEL);
			if (cubilisSettingsExists.Value)
				channels.Add(Channel.Cubilis);
			if (top.Value)
				channels.Add(Channel.Travelbase);
			if (webhotelierSettingsExists.Value)
				channels.Add(Channel.Webhotelier);
			if (atLeisure.Value)
				channels.Add(Channel.AtLeisure);
			if (exactSettings.Value)
				channels.Add(Channel.Exact);
			if (iCal.Value)
				channels.Add(Channel.Ical);
			if (catCotrolLock.Value)
				channels.Add(Channel.CatControlLock);
			if (legionella.Value)
				channels.Add(Channel.Legionella);

			return channels.ToArray();
		}

		public Task FetchReservations(params Channel[] channels)
		{
			var updateChannelRecords = new List<UpdateChannels>();
			foreach (var channel in channels)
			{
				// Reservation fetches carry no range or target: From and Until are both the
				// current time and both ids are zero.
				updateChannelRecords.Add(new UpdateChannels
				{
					From = DateTime.Now,
					Until = DateTime.Now,
					AccommodationId = 0,
					UpdateID = 0,
					UpdateType = UpdateType.FetchReservaitons,
					Channel = channel
				});
			}
			return CommitAndQueueWork(updateChannelRecords);
		}

		/// <summary>
		/// Shared end point of every public update method; the ids sent in the command are only
		/// known after Commit.
		/// </summary>
		private async Task CommitAndQueueWork(List<UpdateChannels> updateChannelRecords)
		{
			var channels = GetUsedChannels();
			// Rows for unused channels are dropped before insert. Example: if only Garrofen and
			// Website are in use and the caller passes Cubilis and Website, one Website row is
			// stored. If nothing survives, an empty list is inserted and committed.
			updateChannelRecords = updateChannelRecords.Where(c => channels.Contains(c.Channel)).ToList();

			_unitOfWork.UpdateChannels.InsertAll(updateChannelRecords);
			// Saved here: the queue command below carries the ids the insert assigns.
			_unitOfWork.Commit();
#pragma warning restore format
			try
			{
				if (DeliverMessageDirect)
				{
					// The command lists the ids of exactly the rows inserted by this call.
					await _commandDeliverer.DeliverMessageAsync(new Garrofen.Models.Commands.ChannelManagerUpdateIdsCommand(updateChannelRecords.Select(u => u.ID).ToList()));

					// After a successful send the method returns without reaching the trailing
					// await.
					return;
				}

				await Task.CompletedTask;
			}
			catch
			{
			}
			await Task.CompletedTask;
		}

		public Task UpdateAvailabilityAsync(DateTime from, DateTime until, int accommodationId, int updateId, UpdateType updatetype)
		{
			// Starts from every Channel value; CommitAndQueueWork then keeps only the channels in
			// use.
			var channels = Enum.GetValues(typeof(Channel)).Cast<Channel>().ToArray();
			var updateChannelRecords = new List<UpdateChannels>();
			foreach (var channel in channels)
			{
				updateChannelRecords.Add(new UpdateChannels
				{
					From = from,
					Until = until,
					AccommodationId = accommodationId,
					UpdateID = updateId,
					UpdateType = updatetype,
					Channel = channel
				});
			}
			return CommitAndQueueWork(updateChannelRecords);
		}

		/// <summary>
		/// Same as the overload above but limited to the given channels, which are still filtered
		/// against the channels in use.
		/// </summary>
		public Task UpdateAvailabilityAsync(DateTime from, DateTime until, int accommodationId, int updateId, UpdateType updatetype, Channel[] channels)
		{
			var updateChannelRecords = new List<UpdateChannels>();
			foreach (var channel in channels)
			{
				updateChannelRecords.Add(new UpdateChannels
				{
					From = from,
					Until = until,
					AccommodationId = accommodationId,
					UpdateID = updateId,
					UpdateType = updatetype,
					Channel = channel
				});
			}
			return CommitAndQueueWork(updateChannelRecords);
		}

		/// <summary>
		/// Requests a full availability update per channel, with no accommodation or update id and
		/// both dates set to now.
		/// </summary>
		public Task UpdateAvailabilityFullAsync(Channel[] channels)
		{
			var updateChannelRecords = new List<UpdateChannels>();
			foreach (var channel in channels)
			{
				updateChannelRecords.Add(new UpdateChannels
				{
					From = DateTime.Now,
					Until = DateTime.Now,
					AccommodationId = 0,
					UpdateID = 0,
					UpdateType = UpdateType.AvailabilityAll,
					Channel = channel
				});
			}
			return CommitAndQueueWork(updateChannelRecords);
		}

		public Task UpdatePrices(DateTime from, DateTime until, int[] accommodationId, Channel[] channels)
		{
#pragma warning disable format
			var updateChannelRecords = new List<UpdateChannels>();
			// Builds the cross product of channels and accommodations; for example 2 channels and
			// 3 accommodations give 6 rows. Each row uses the accommodation id as its UpdateID
			// too. An empty accommodation array yields no rows.
			foreach (var channel in channels)
				foreach (var acc in accommodationId)
					updateChannelRecords.Add(new UpdateChannels
					{
						From = from,
						Until = until,
						AccommodationId = acc,
						UpdateID = acc,
						UpdateType = UpdateType.Rate,
						Channel = channel
					});

			return CommitAndQueueWork(updateChannelRecords);
		}

		public Task UpdatePrices(DateTime from, DateTime until, int accommodationId, int updateId)
		{
			// Delegates to the channel-array overload with every Channel value; unused channels
			// are filtered out later.
			var channels = Enum.GetValues(typeof(Channel)).Cast<Channel>().ToArray();
			return UpdatePrices(from, until, accommodationId, updateId, channels);
		}

		public Task UpdatePrices(DateTime from, DateTime until, int accommodationId, int updateId, Channel[] channels)
		{
			var updateChannelRecords = new List<UpdateChannels>();
			foreach (var channel in channels)
			{
				updateChannelRecords.Add(new UpdateChannels
				{
					From = from,
					Until = until,
					AccommodationId = accommodationId,
					UpdateID = updateId,
					UpdateType = UpdateType.Rate,
					Channel = channel
				});
			}

			return CommitAndQueueWork(updateChannelRecords);
		}

		public Task UpdateAccommodation(Channel[] channels, int accommodationId)
		{
			return UpdateChannel(channels, accommodationId, UpdateType.Accommodation);
		}

		public Task UpdateCost(Channel[] channels, int costId)
		{
			return UpdateChannel(channels, costId, UpdateType.Cost);
		}

		public Task UpdateAction(Channel[] channels, int actionId)
		{
			return UpdateChannel(channels, actionId, UpdateType.AccommodationAction);
		}

		public Task UpdateRateplan(Channel[] channels, int rateplanId)
		{
			return UpdateChannel(channels, rateplanId, UpdateType.AccommodationRatePlan);
		}

		public Task UpdateGuest(Channel[] channels, int guestId)
		{
			return UpdateChannel(channels, guestId, UpdateType.Guest);
		}

		public Task UpdateReservation(Channel[] channels, int reservationId)
		{
			return UpdateChannel(channels, reservationId, UpdateType.Reservation);
		}

		/// <summary>
		/// Rate update over a date range for all accommodations, marked by zero ids and
		/// UpdateType.RateAll.
		/// </summary>
		public Task UpdatePricesFull(DateTime from, DateTime until, Channel[] channels)
		{
			var updateChannelRecords = new List<UpdateChannels>();
			foreach (var channel in channels)
			{
				updateChannelRecords.Add(new UpdateChannels
				{
					From = from,
					Until = until,
					AccommodationId = 0,
					UpdateID = 0,
					UpdateType = UpdateType.RateAll,
					Channel = channel
				});
			}

			return CommitAndQueueWork(updateChannelRecords);
		}

		/// <summary>
		/// Disposes the unit of work in both construction modes; the container is disposed only
		/// when this helper created it.
		/// </summary>
		public void Dispose()
		{
			_unitOfWork.Dispose();
			_container?.Dispose();
		}

		public Task UpdateCountry(Channel[] channels, int countryId)
		{
			return UpdateChannel(channels, countryId, UpdateType.Country);
		}

		public Task UpdateLanguage(Channel[] channels, int languageId)
		{
			return UpdateChannel(channels, languageId, UpdateType.Language);
		}

		/// <summary>
		/// Common builder for per-entity updates: updateId carries the id of the changed entity
		/// (country, guest, rateplan and so on), AccommodationId is always 0 and both dates are the
		/// current time.
		/// </summary>
		private Task UpdateChannel(Channel[] channels, int updateId, UpdateType updateType)
		{
			var updateChannelRecords = new List<UpdateChannels>();
			foreach (var channel in channels)
			{
				updateChannelRecords.Add(new UpdateChannels
				{
					From = DateTime.Now,
					Until = DateTime.Now,
					AccommodationId = 0,
					UpdateID = updateId,
					UpdateType = updateType,
					Channel = channel
				});
			}

			return CommitAndQueueWork(updateChannelRecords);
		}

		public Task UpdateArrangement(Channel[] channels, int arrangementId)
		{
			return UpdateChannel(channels, arrangementId, UpdateType.Arrangement);
		}

		/// <summary>
		/// Sends the settings id through the same per-entity path as the other Update methods.
		/// </summary>
		public Task UpdateSettings(Channel[] channels, int settingsId)
		{
			return UpdateChannel(channels, settingsId, UpdateType.Settings);
		}

		public Task UpdateFeature(Channel[] channels, int id)
		{
			return UpdateChannel(channels, id, UpdateType.Feature);
		}
	}
}
