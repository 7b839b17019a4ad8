/*
 * Imports reservations from the Cubilis channel manager, either by fetching them with the stored
 * Cubilis credentials or by parsing OTA XML carried on the request. Each OTA hotel reservation is
 * mapped to a ChannelReservation with its customer, rooms, rates, services, comments and an
 * optional tokenized card. Each reservation is then sorted by its status into one of three lists.
 * The new and modified lists are each sent as one JSON message to its own storage queue. Every
 * reservation in all three lists is then reported back to Cubilis as received.
 */
using Garrofen.Business.Controllers;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Gateways.Interfaces;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Garrofen.Gateways.Interfaces.StorageQueue;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using CubilisClasses;
using Newtonsoft.Json;
using ServiceStack;
using ServiceStack.Caching;
using ServiceStack.Logging;
using ChannelType = Garrofen.Gateways.Interfaces.ChannelManagers.ChannelType;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Threading.Tasks;
using System.Xml.Linq;

namespace Garrofen.Business.Handlers
{
	/// <summary>
	/// All work in Handle runs synchronously; the async signature only satisfies the handler
	/// interface.
	/// </summary>
	public class ImportReservationsFromCubilisRequestHandler : IHandleAsync<ImportReservationsFromCubilisRequest>
	{
		private readonly IUnitOfWork _UnitOfWork;
		private readonly ISettingsController _settingsController = null;
		private readonly ICacheClient _cacheClient = null;

		private readonly ILog _Logger;

		/// <summary>
		/// Both queues are resolved once in the constructor: confirmed reservations go to the
		/// first, modified and cancelled ones to the second.
		/// </summary>
		private readonly IStorageQueueGateway _newReservationsQueue;
		private readonly IStorageQueueGateway _modifiedReservationsQueue;

		public ImportReservationsFromCubilisRequestHandler(IUnitOfWork unitOfWork,
														   ISettingsController settingsController,
														   IStorageQueueGatewayProvider queueProvider,
														   ICacheClient cacheClient)
		{
			_settingsController = settingsController;
			_cacheClient = cacheClient;
			_UnitOfWork = unitOfWork;
			_newReservationsQueue = queueProvider.GetQueue(StorageQueueGatewayType.NewReservations);
			_modifiedReservationsQueue = queueProvider.GetQueue(StorageQueueGatewayType.ModifiedReservations);
			_Logger = LogManager.GetLogger(this.GetType());
		}

		public async Task Handle(ImportReservationsFromCubilisRequest message)
		{
			// Awaiting an already completed task does not yield, so the rest of Handle runs on the
			// caller's thread.
			await Task.CompletedTask;

			var settings = _settingsController.GetSettings();

			// Without both credentials nothing is imported, even when the request carries its own
			// XML.
			if (string.IsNullOrWhiteSpace(settings.CubilisEmail) || string.IsNullOrWhiteSpace(settings.CubilisPassword))
			{
				return;
			}

			_Logger.Debug("ImportReservationsFromCubilisRequestHandler for " + settings.CubilisEmail, message);

			OTA_HotelResRS reservationList;
			if (string.IsNullOrWhiteSpace(message.Xml))
			{
				reservationList = CubilisHelperController.GetReservations(settings.CubilisEmail, settings.CubilisPassword, DateTime.MinValue, false);
			}
			else
			{
				// The raw XML is kept on the result so that it can later be copied into each
				// reservation's OriginalXml.
				reservationList = Garrofen.Shared.XmlConverter<OTA_HotelResRS>.ToObject(message.Xml);
				reservationList.Xml = message.Xml;
			}

			// An empty batch returns before any queue message or notification is sent.
			if (reservationList.HotelReservations == null || reservationList.HotelReservations.Count() == 0)
			{
				return;
			}

			if (reservationList.HotelReservations.Count() > 0)
			{
				_Logger.Debug("Import Cubilis with " + reservationList.HotelReservations.Count() + " reservation(s)");
			}

			var list = new List<ChannelReservation>();
			var modifiedList = new List<ChannelReservation>();
			var statusChangedList = new List<ChannelReservation>();

			foreach (var reservation in reservationList.HotelReservations)
			{
				// Any exception while mapping, such as First on an empty sequence or a null
				// element, is logged and drops only this reservation; it is neither queued nor
				// reported as received.
				try
				{
					var channelReservation = new ChannelReservation
					{
						ChannelType = ChannelType.Cubilis,
						HotelCode = _UnitOfWork.DatabaseName,
						CreationDate = GetCreationDate(reservation),
						ReceivedAt = DateTime.UtcNow,
						Currency = reservation.ResGlobalInfo.Total.First().CurrencyCode,
						Id = reservation.CreatorID,
						Start = DateTime.Parse(reservation.ResGlobalInfo.TimeSpan.First().Start).Date,
						End = DateTime.Parse(reservation.ResGlobalInfo.TimeSpan.First().End).Date,
						Customer = new ChannelPerson
						{
							GivenName = reservation.ResGlobalInfo.Profiles.ProfileInfo.Profile.First().PersonName.First().GivenName,
							Surname = reservation.ResGlobalInfo.Profiles.ProfileInfo.Profile.First().PersonName.First().Surname,
							Email = reservation.ResGlobalInfo.Profiles.ProfileInfo.Profile.First().Email,
						}
					};

					// The country resource is parsed again for every reservation. CountryName is
					// compared case-insensitively with land_code, and the stored value is the
					// land_nederlands text; when nothing matches, "Nederland" is used.
					var landTabel = XDocument.Parse(Properties.Resources.Landen);
					var landNederlands = landTabel.Elements("dataroot").Elements("Landen").Where(l => l.Element("land_code").Value.ToLower() == reservation.ResGlobalInfo.Profiles.ProfileInfo.Profile.First().Address.First().CountryName.ToLower()).Select(l => l.Element("land_nederlands").Value).FirstOrDefault();
					if (string.IsNullOrWhiteSpace(landNederlands))
					{
						channelReservation.Customer.CountryCode = "Nederland";
					}
					else
					{
						channelReservation.Customer.CountryCode = landNederlands;
					}
					channelReservation.Customer.PhoneNumber = reservation.ResGlobalInfo.Profiles.ProfileInfo.Profile.First().Telephone.First().PhoneNumber;
					channelReservation.Customer.AddressLine = reservation.ResGlobalInfo.Profiles.ProfileInfo.Profile.First().Address.First().AddressLine;
					channelReservation.Customer.PostalCode = reservation.ResGlobalInfo.Profiles.ProfileInfo.Profile.First().Address.First().PostalCode;
					channelReservation.Customer.CityName = reservation.ResGlobalInfo.Profiles.ProfileInfo.Profile.First().Address.First().CityName;

					var partner = reservation.ResGlobalInfo.Comments.Where(r => r.Name == "Partner").FirstOrDefault();
					if (partner != null)
					{
						channelReservation.Source = partner.Text;
					}

					// The first guest-viewable comment starts Comment with a trailing newline, so
					// that the room comments appended below begin on their own line.
					var comment = reservation.ResGlobalInfo.Comments.Where(r => r.GuestViewable == "true").FirstOrDefault();
					if (comment != null)
					{
						channelReservation.Comment = comment.Text + System.Environment.NewLine;
					}

					var rooms = new List<ChannelRoom>();
					foreach (var roomsStay in reservation.RoomStays)
					{
						// The room period runs from the earliest rate date to the day after the
						// latest one. For example, rates on the 1st, 2nd and 3rd give a start of
						// the 1st and an end of the 4th. Min and Max throw when there are no rate
						// plans.
						DateTime start = roomsStay.RatePlans.Min(r => DateTime.Parse(r.EffectiveDate)).Date;
						DateTime end = roomsStay.RatePlans.Max(r => DateTime.Parse(r.EffectiveDate)).AddDays(1).Date;

						// The room Total goes through StringToDecimal, while each rate amount is
						// parsed directly as an invariant-culture decimal.
						rooms.Add(new ChannelRoom
						{
							RoomCode = roomsStay.RoomTypes.First().RoomID,
							RoomDescription = roomsStay.RoomTypes.First().RoomDescription.First().Name,
							Start = start,
							End = end,
							RatePlanCode = roomsStay.RatePlans.First().RatePlanID,
							Total = StringToDecimal(roomsStay.Total.First().AmountAfterTax),
							Services = new List<ChannelService>(),
							GuestCount = int.Parse(roomsStay.GuestCounts.First().Count),
							Rates = roomsStay.RatePlans.Select(x => new ChannelRate
							{
								Start = ParseDate(x.EffectiveDate),
								Total = decimal.Parse(x.AdditionalDetails.First().Amount, CultureInfo.InvariantCulture)
							}).ToList(),
						});

						var roomComment = roomsStay.Comments.Where(r => r.GuestViewable == "true").FirstOrDefault();
						if (roomComment != null)
						{
							// When there was no global comment, Comment is still null here, and
							// the concatenation treats null as empty.
							channelReservation.Comment += roomsStay.RoomTypes.First().RoomDescription.First().Name + ":" + System.Environment.NewLine + roomComment.Text + System.Environment.NewLine;
						}
					}
					channelReservation.Rooms = rooms;

					// Guests is always left empty; only Customer carries person data.
					channelReservation.Guests = new List<ChannelPerson>();

					var services = new List<ChannelService>();
					if (reservation.Services != null)
					{
						// If one service fails to map, the remaining services are skipped silently
						// and the services already added are kept. Services stays unset when the
						// reservation has none.
						try
						{
							foreach (var service in reservation.Services)
							{
								services.Add(new ChannelService
								{
									Description = service.ServiceDetails.Comments.First().Text,
									Price = StringToDecimal(service.ServiceDetails.Total.First().AmountAfterTax),
									PricingType = ChannelPricingType.Quantity,
									Amount = 1
								});
							}
						}
						catch
						{

						}

						channelReservation.Services = services;
					}

					// Every reservation in the batch gets the same complete response XML, not only
					// its own part.
					channelReservation.OriginalXml = reservationList.Xml;
					// A failed tokenization only logs an error; the reservation is still imported
					// without a card.
					try
					{
						channelReservation.TokenizedCreditCard = TokenizeCreditCardWithCcv(reservation);
					}
					catch (Exception)
					{
						_Logger.Error("Tokenizing payment card failed");
					}

					// ToLower throws on a null status, which the outer catch turns into a dropped
					// reservation. Any status other than the four listed is dropped silently and
					// never reported as received.
					switch (reservation.ResStatus.ToLower())
					{
						case "new":
							channelReservation.Status = ChannelReservationStatus.Confirmed;
							list.Add(channelReservation);
							break;
						case "modified":
							// A modification is queued as Modified only when the setting is
							// nonzero; otherwise it is sent again as a confirmed new reservation.
							if (settings.CubilisModificationsVerwerken != 0)
							{
								channelReservation.Status = ChannelReservationStatus.Modified;
								modifiedList.Add(channelReservation);
							}
							else
							{
								channelReservation.Status = ChannelReservationStatus.Confirmed;
								list.Add(channelReservation);
							}
							break;
						case "cancelled":
						case "deleted":
							if (settings.CubilisCancellationsVerwerken != 0)
							{
								channelReservation.Status = ChannelReservationStatus.Cancelled;
								modifiedList.Add(channelReservation);
							}
							else
							{
								// Cancellations the settings do not process are only reported as
								// received, and their Status is left unset.
								statusChangedList.Add(channelReservation);
							}
							break;
						default:
							break;
					}
				}
				catch (System.Exception e)
				{
					_Logger.Fatal("Exception occured while importing for " + settings.CubilisEmail + ": reservation " + reservation?.CreatorID, e);
				}
			}

			if (list.Count > 0)
			{
				// The whole list becomes a single queue message. Reservations are reported as
				// received only after AddMessage returns, and settings are read again for each
				// notification.
				var blobName = _newReservationsQueue.AddMessage(JsonConvert.SerializeObject(list));
				_Logger.Info("Queued item with blob filename " + blobName);

				foreach (var res in list)
				{
					CubilisBeheerController.NotifyRecieved(res.Id, _settingsController.GetSettings());
				}
			}
			if (modifiedList.Count > 0)
			{
				var blobName = _modifiedReservationsQueue.AddMessage(JsonConvert.SerializeObject(modifiedList));
				_Logger.Info("Queued item with blob filename " + blobName);

				foreach (var res in modifiedList)
				{
					CubilisBeheerController.NotifyRecieved(res.Id, _settingsController.GetSettings());
				}
			}
			if (statusChangedList.Count > 0)
			{
				foreach (var res in statusChangedList)
				{
					CubilisBeheerController.NotifyRecieved(res.Id, _settingsController.GetSettings());
				}
			}
		}

		/// <summary>
		/// Strips commas and periods, then divides by 100, so the result equals the written amount
		/// only when the string has exactly two digits after its separator. For example, "1,234.50"
		/// becomes 123450 and then 1234.50, while "120" becomes 1.20. Empty or unparseable input
		/// yields zero.
		/// </summary>
		private decimal StringToDecimal(string value)
		{
			if (string.IsNullOrWhiteSpace(value))
			{
				return decimal.Zero;
			}
			decimal returnValue;
			var tempValue = value.Replace(",", string.Empty).Replace(".", string.Empty);
			if (decimal.TryParse(tempValue, out returnValue))
			{
				return returnValue / 100;
			}
			return decimal.Zero;
		}

		private TokenizedCreditCard TokenizeCreditCardWithCcv(OTA_HotelResRSHotelReservation res)
		{
			// Check if reservation contains a payment card
			if (!res.RoomStays.Any() || res.ResGlobalInfo.Guarantee?.GuaranteesAccepted?.GuaranteeAccepted?.PaymentCard == null)
			{
				return null;
			}
			var paymentCard = res.ResGlobalInfo.Guarantee.GuaranteesAccepted.GuaranteeAccepted.PaymentCard;

			var settings = _settingsController.GetSettings();

			var apiKey = settings.CcvApiKey;
			if (string.IsNullOrWhiteSpace(apiKey))
			{
				return null;
			}

			var description = "Creditcard Cubilis reservation " + res.ResGlobalInfo.HotelReservationIDs.First().ResID_Value;

			var ccv = new CcvPaymentProvider();
			// ExpireDate is read as month then year, in the form MMYY; a string shorter than four
			// characters throws, and the caller logs that failure.
			var expireMonth = paymentCard.ExpireDate.Substring(0, 2);
			var expireYear = paymentCard.ExpireDate.Substring(2, 2);
			return ccv.TokenizeCreditCard(apiKey, description, paymentCard.CardNumber, expireYear, expireMonth, paymentCard.CardHolderName, _cacheClient);
		}

		/// <summary>
		/// Converts CreateDateTime from the configured local time zone to UTC by subtracting that
		/// zone's offset. For example, with an offset of +2 hours, 14:00 becomes 12:00. The offset
		/// is taken for the current moment rather than for CreateDateTime itself. If no zone is
		/// configured, W. Europe Standard Time is used.
		/// </summary>
		private DateTime GetCreationDate(OTA_HotelResRSHotelReservation reservation)
		{
			var settings = _settingsController.GetSettingsOnline();
			TimeSpan offset;
			if (!string.IsNullOrWhiteSpace(settings.TijdZone))
			{
				// An unknown zone id throws here, and the outer catch then drops the reservation.
				offset = TimeZoneInfo.FindSystemTimeZoneById(settings.TijdZone).GetUtcOffset(DateTime.Now);
			}
			else
			{
				offset = TimeZoneInfo.FindSystemTimeZoneById("W. Europe Standard Time").GetUtcOffset(DateTime.Now);
			}
			var creationDate = DateTime.Parse(reservation.CreateDateTime).AddMilliseconds(offset.TotalMilliseconds * -1);
			return creationDate;
		}

		private DateTime ParseDate(string dateTimeString)
		{
			// Only the exact yyyy-MM-dd form is accepted; any other form throws a FormatException,
			// which drops the whole reservation. The room period above parses the same values with
			// DateTime.Parse instead.
			return DateTime.ParseExact(dateTimeString, "yyyy-MM-dd", CultureInfo.InvariantCulture);
		}
	}
}
