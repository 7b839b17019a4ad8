/*
 * Runs queued channel-update records against external channel managers and records the outcome on
 * each record. The single-id Handle picks a manager for the record's channel through GetManager,
 * calls the method that matches its update type, and marks the record as sent or failed. The array
 * Handle accepts only Garrofen-channel records and sends them as one batch to the platform
 * controller. Both overloads read and write records through the shared unit of work and commit
 * their own changes.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.ChannelmanagerCommand;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using ServiceStack.Logging;
using System;
using System.Linq;
using System.Threading.Tasks;
using Unity;

namespace Garrofen.Business.ChannelmanagerCommand
{
    /// <summary>
    /// Implements IHandleChannelmanagerCommand by turning stored UpdateChannels records into calls
    /// on channel-specific IProcessChannelManager implementations.
    /// </summary>
    public class HandleChannelManagerCommand : IHandleChannelmanagerCommand
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILog _logger;
        /// <summary>
        /// Used as a service locator so that a manager is resolved by a named registration only
        /// when a record needs it.
        /// </summary>
        private readonly IUnityContainer _unityContainer;
        /// <summary>
        /// Used only by the single-record path, to recalculate max stays after a price or
        /// recent-reservation update when the online settings ask for it.
        /// </summary>
        private readonly IPriceController _priceController;

        public HandleChannelManagerCommand(IUnitOfWork unitOfWork, IUnityContainer unityContainer, IPriceController priceController)
        {
            _priceController = priceController;
            _unityContainer = unityContainer;
            _unitOfWork = unitOfWork;
            _logger = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Maps a channel to the name under which its manager is registered in the Unity container.
        /// A channel with no case here, including Channel.Booking, throws NotSupportedException.
        /// The single-record Handle returns early for Booking, so that channel never reaches this
        /// method.
        /// </summary>
        IProcessChannelManager GetManager(Channel channel)
        {
            switch (channel)
            {
                case Channel.Travelbase:
                    return _unityContainer.Resolve<IProcessChannelManager>("tor");
                case Channel.Cubilis:
                    return _unityContainer.Resolve<IProcessChannelManager>("cubilis");

                case Channel.SmartHOTEL:
                    return _unityContainer.Resolve<IProcessChannelManager>("smarthotel");

                case Channel.Webhotelier:
                    return _unityContainer.Resolve<IProcessChannelManager>("webhotelier");

                case Channel.AtLeisure:
                    return _unityContainer.Resolve<IProcessChannelManager>("atleisure");

                case Channel.BookingCom:
                    return _unityContainer.Resolve<IProcessChannelManager>("booking.com");
                    
                case Channel.Airbnb:
                    return _unityContainer.Resolve<IProcessChannelManager>("airbnb");

                // The Garrofen channel resolves the same "bookzoplatform" registration that the
                // batch Handle casts to IGarrofenPlatformController.
                case Channel.Garrofen:
                    return _unityContainer.Resolve<IProcessChannelManager>("bookzoplatform");

                case Channel.Ical:
                    return _unityContainer.Resolve<IProcessChannelManager>("ical");
                case Channel.Local:
                    return _unityContainer.Resolve<IProcessChannelManager>("local");

                default:
                    throw new NotSupportedException();
            }
        }

        /// <summary>
        /// Batch path for Garrofen-channel records. The ids are filtered to records that are not
        /// yet successful, so ids that are unknown or already sent are dropped without error.
        /// </summary>
        public async Task Handle(int[] ids)
        {
            var updateChannels = _unitOfWork.UpdateChannels.FindWhere(u => ids.Contains(u.ID) && u.Success == false).ToArray();

            // Any record from another channel rejects the whole batch before anything is sent. An
            // empty result passes this check, because All is true on an empty sequence, and then
            // stops at the Any check below.
            if (!updateChannels.All(u => u.Channel == Channel.Garrofen))
            {
                throw new NotSupportedException();
            }

            if (!updateChannels.Any())
            {
                _logger.Debug("All updates have already been processed.");
                return;
            }

            // The cast throws InvalidCastException if the "bookzoplatform" registration does not
            // implement IGarrofenPlatformController. This happens outside the try, so the records
            // are not marked as failed.
            var manager = (IGarrofenPlatformController)_unityContainer.Resolve<IProcessChannelManager>("bookzoplatform");

            // Only the first record's UpdateType chooses the method, and the whole batch is passed
            // to it. For example, if the first record is Content and a later one is Guest, all of
            // them go to UpdateAccommodation.
            var updateType = updateChannels.First().UpdateType;

            try
            {
                // Types with no case here fall through without any call and without an exception.
                switch (updateType)
                {
                    case UpdateType.Prijslijsten:
                        {
                            await manager.UpdatePrice(updateChannels);

                            break;
                        }
                    case UpdateType.Content:
                        {
                            await manager.UpdateAccommodation(updateChannels);

                            break;
                        }

                    case UpdateType.Actions:
                        {
                            await manager.UpdateAction(updateChannels);

                            break;
                        }

                    case UpdateType.Costs:
                        {
                            await manager.UpdateCost(updateChannels);

                            break;
                        }

                    case UpdateType.Guest:
                        {
                            await manager.UpdateGuest(updateChannels);

                            break;
                        }

                    case UpdateType.Rateplan:
                        {
                            await manager.UpdateRateplan(updateChannels);

                            break;
                        }

                    case UpdateType.BookRes:
                        {
                            await manager.UpdateReservation(updateChannels);

                            break;
                        }

                    case UpdateType.Groups:
                        {
                            await manager.UpdateGroup(updateChannels);

                            break;
                        }

                    case UpdateType.Arrangements:
                        {
                            await manager.UpdateArrangement(updateChannels);

                            break;
                        }

                    case UpdateType.Settings:
                        {
                            await manager.UpdateSettings(updateChannels);

                            break;
                        }

                    case UpdateType.Features:
                        {
                            await manager.UpdateFeature(updateChannels);

                            break;
                        }
                }
            }
            catch (Exception ex)
            {
                foreach (var updateChannel in updateChannels)
                {
                    updateChannel.SendOn = DateTime.UtcNow;
                    updateChannel.Success = false;
                    updateChannel.Response = ex.ToString();
                    updateChannel.RetryCount++;
                }

                _unitOfWork.UpdateChannels.UpdateAll(updateChannels);
                _unitOfWork.Commit();

                throw new Exception($"Channel {updateChannels.First().Channel}, UpdateType {updateChannels.First().UpdateType}, {ex}", ex);
            }

            return;
        }

        /// <summary>
        /// Processes one stored record by id and returns at once if it was already handled
        /// successfully.
        /// </summary>
        public async Task Handle(int id)
        {
            var updateChannel = _unitOfWork.UpdateChannels.FindById(id);

            if (updateChannel.Success)
            {
                _logger.Debug($"Update channel task with id {id} is already handled successfull");
                return;
            }

            // Booking-channel records are marked successful and committed without contacting any
            // manager.
            if (updateChannel.Channel == Channel.Booking)
            {
                updateChannel.Success = true;
                _unitOfWork.UpdateChannels.Update(updateChannel);
                await _unitOfWork.CommitAsync();
                return;
            }

            var manager = GetManager(updateChannel.Channel);

            try
            {
                // Any update type not listed below makes no call, but the record is still marked
                // successful afterwards.
                switch (updateChannel.UpdateType)
                {
                    case UpdateType.Availability:
                        await manager.UpdateAvailabilityNightly();
                        break;
                    case UpdateType.RecentReservation:
                    // Price shares the RecentReservation handling. Both push the single record and
                    // may then recalculate max stays.
                    case UpdateType.Price:
                        await manager.UpdateRecentReservationInChannelManager(updateChannel);

                        // Reads the flag from the first online-settings row. If there are no rows,
                        // FirstOrDefault yields false and the recalculation is skipped.
                        var setMaxstaysNightly = _unitOfWork.InstellingenOnline.FindAll().Select(r => r.SetMaxstaysNightly).FirstOrDefault();

                        if (setMaxstaysNightly)
                        {
                            // Max stays are recalculated over the record's own accommodation, date
                            // range and channel.
                            _priceController.CalculateMaxstays(updateChannel.AccommodationId, updateChannel.From, updateChannel.Until, updateChannel.Channel);
                        }

                        break;

                    case UpdateType.Reservation:
                        await manager.ImportReservations();
                        break;

                    case UpdateType.Prices:
                        await manager.UpdatePricesNightly();
                        break;

                    case UpdateType.Prijslijsten:
                        await manager.UpdatePrice(updateChannel);
                        break;

                    case UpdateType.Content:
                        await manager.UpdateAccommodation(updateChannel);
                        break;

                    case UpdateType.Actions:
                        await manager.UpdateAction(updateChannel);
                        break;

                    case UpdateType.Costs:
                        await manager.UpdateCost(updateChannel);
                        break;

                    case UpdateType.Guest:
                        await manager.UpdateGuest(updateChannel);
                        break;

                    case UpdateType.Rateplan:
                        await manager.UpdateRateplan(updateChannel);
                        break;

                    case UpdateType.BookRes:
                        await manager.UpdateReservation(updateChannel);
                        break;

                    case UpdateType.Groups:
                        await manager.UpdateGroup(updateChannel);
                        break;

                    case UpdateType.Countries:
                        await manager.UpdateCountry(updateChannel);
                        break;

                    case UpdateType.Languages:
                        await manager.UpdateLanguage(updateChannel);
                        break;

                    case UpdateType.Arrangements:
                        await manager.UpdateArrangement(updateChannel);
                        break;

                    case UpdateType.Settings:
                        await manager.UpdateSettings(updateChannel);
                        break;

                    case UpdateType.Features:
                        await manager.UpdateFeature(updateChannel);
                        break;
                }

                // Success is stamped only after the manager call has completed without an
                // exception.
                updateChannel.SendOn = DateTime.UtcNow;
                updateChannel.Success = true;
                _unitOfWork.UpdateChannels.Update(updateChannel);
                await _unitOfWork.CommitAsync();
            }
            catch (Exception ex)
            {
                updateChannel.SendOn = DateTime.UtcNow;
                updateChannel.Success = false;
                updateChannel.Response = ex.ToString();
                updateChannel.RetryCount++;
                _unitOfWork.Commit();

                throw new Exception($"Channel {updateChannel.Channel}, UpdateType {updateChannel.UpdateType}, {ex}", ex);
            }

            return;
        }
    }
}
