/*
 * Exposes channel-manager operations for one channel. Each call becomes a request object handed to
 * the injected dispatcher, which does the actual work, and the controller keeps no state besides
 * that dispatcher. Price, availability and reservation updates dispatch requests and complete when
 * the dispatcher's task completes. The remaining interface members return an already completed
 * task without dispatching anything. Dispose passes disposal on to the dispatcher, so no call
 * should follow it.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
	public class AtLeisureController : BusinessController, IAtLeisureController, IProcessChannelManager
	{
		/// <summary>
		/// Set once in the constructor and shared by every dispatching method. The constructor does
		/// not check it for null, so a null dispatcher fails only when a dispatching method runs,
		/// while Dispose tolerates it.
		/// </summary>
		private readonly IDispatcher _dispatcher;

		public AtLeisureController(IDispatcher dispatcher)
		{
			_dispatcher = dispatcher;
		}
		
		public async Task ImportReservations()
		{
			await Task.Delay(0);
		}

		public override void Dispose()
		{
			_dispatcher?.Dispose();	
		}

		/// <summary>
		/// With both overloads present, a call with no argument binds to the parameterless
		/// ImportReservations above, because C# prefers the candidate that needs no default value
		/// filled in. This overload is reached only when xml is passed explicitly.
		/// </summary>
		public async Task ImportReservations(string xml = "")
		{
			await Task.Delay(0);
		}

		public async Task UpdateAvailabilityNightly()
		{
			await _dispatcher.DispatchAsync(new UpdateAvailabilityNightlyAtlRequest());
		}

		public async Task UpdateAvailabilityNightly(IReportProgress reportProgress)
		{
			await _dispatcher.DispatchAsync(new UpdateAvailabilityNightlyAtlRequest(reportProgress));
		}

		/// <summary>
		/// Uses a fixed window from yesterday to two years ahead, both taken from local
		/// DateTime.Now at call time with the time of day kept, and sends a null progress reporter.
		/// </summary>
		public async Task UpdatePricesNightly()
		{
			await _dispatcher.DispatchAsync(new UpdatePricesNightlyAtlRequest(null, DateTime.Now.AddDays(-1), DateTime.Now.AddYears(2)));
		}

		public async Task UpdatePricesNightly(IReportProgress reportProgress, DateTime from, DateTime until)
		{
			await _dispatcher.DispatchAsync(new UpdatePricesNightlyAtlRequest(reportProgress, from, until));
		}

		public async Task UpdateRecentReservationsInChannelManager()
		{
			await _dispatcher.DispatchAsync(new UpdateRecentReservationsInAtLeisureRequest());
		}

		public async Task TestNewBooking()
		{
			await Task.Delay(0);
		}

		public async Task TestModifyBooking()
		{
			await Task.Delay(0);
		}

		public async Task TestCancelBooking()
		{
			await Task.Delay(0);
		}

		public Task UpdatePrices(IReportProgress reportProgress, DateTime from, DateTime until)
		{
			return Task.CompletedTask;
		}

		public async Task UpdateAvailability(IReportProgress reportProgress, DateTime from, DateTime until)
		{
			await _dispatcher.DispatchAsync(new UpdateAvailabilityNightlyAtlRequest(reportProgress));
		}

		/// <summary>
		/// Uses a different request constructor that carries the given rows and accommodation
		/// instead of a progress reporter and date window.
		/// </summary>
		public async Task UpdatePricesNightly(List<Boekingstabel> bijTeWerken, Accommodatie accommodatie)
		{
			await _dispatcher.DispatchAsync(new UpdatePricesNightlyAtlRequest(bijTeWerken, accommodatie));
		}

		public async Task UpdateRecentReservationInChannelManager(UpdateChannels updateChannel)
		{
			await _dispatcher.DispatchAsync(new UpdateRecentReservationInAtLeisureRequest
			{
				UpdateChannel = updateChannel
			});
		}

		public async Task UpdatePrice(UpdateChannels updateChannel)
		{
			await _dispatcher.DispatchAsync(new UpdatePriceAtl
			{
				UpdateChannel = updateChannel
			});
		}

		public async Task UpdateAccommodation(UpdateChannels updateChannel)
		{
			await Task.Delay(0);
		}

		public Task UpdateAction(UpdateChannels updateChannel)
		{
			return Task.CompletedTask;
		}

		public Task UpdateRateplan(UpdateChannels updateChannel)
		{
			return Task.CompletedTask;
		}

		public Task UpdateCost(UpdateChannels updateChannel)
		{
			return Task.CompletedTask;
		}

		public Task UpdateGuest(UpdateChannels updateChannel)
		{
			return Task.CompletedTask;
		}

		public Task UpdateReservation(UpdateChannels updateChannel)
		{
			return Task.CompletedTask;
		}

		public Task UpdateCountry(UpdateChannels updateChannel)
		{
			return Task.CompletedTask;
		}

		public Task UpdateLanguage(UpdateChannels updateChannel)
		{
			return Task.CompletedTask;
		}

		public Task UpdateArrangement(UpdateChannels updateChannel)
		{
			return Task.CompletedTask;
		}

		public Task UpdateSettings(UpdateChannels updateChannel)
		{
			return Task.CompletedTask;
		}

		public Task UpdateFeature(UpdateChannels updateChannel)
		{
			return Task.CompletedTask;
		}

		public Task UpdateGroup(UpdateChannels updateChannel)
		{
			return Task.CompletedTask;
		}
	}
}
