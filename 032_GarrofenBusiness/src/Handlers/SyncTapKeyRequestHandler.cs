/*
 * Synchronises access in the Tapkey lock service with current reservations for accommodations that
 * have Tapkey lock ids. For each accommodation, Handle picks the one reservation whose guests
 * should have access now and matches or creates Tapkey contacts for its customer and travellers.
 * It builds a deduplicated list of pending grants, including grants for those people's other
 * current stays, then patches matching active grants, revokes unmatched ones and creates the rest.
 * Contact ids seen during the run collect in a shared handled list. At the end, marker-tagged
 * contacts missing from that list lose their grants and are removed. Failures are logged and the
 * run continues.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Events;
using Garrofen.Events.Accommodations;
using Garrofen.Messaging.Interfaces;
using Garrofen.Shared;
using Garrofen.TapKey;
using Microsoft.Extensions.Configuration;
using ServiceStack;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
	/// <summary>
	/// Handles a SyncTapKeyRequest for one Tapkey owner account, given as message.OwnerAccountId.
	/// </summary>
	public class SyncTapKeyRequestHandler : IHandleAsync<SyncTapKeyRequest>
	{
		private readonly IUnitOfWork _unitOfWork;
		private readonly IProvideHttpClient _provideHttpClient;
		private readonly ILog _logger;
		private readonly IConfiguration _configuration;
		private readonly IPublishEvent _eventPublisher;

		public SyncTapKeyRequestHandler(IUnitOfWork unitOfWork, IProvideHttpClient provideHttpClient, IConfiguration configuration, IPublishEvent eventPublisher)
		{
			_configuration = configuration;
			_eventPublisher = eventPublisher;
			_unitOfWork = unitOfWork;
			_provideHttpClient = provideHttpClient;
			_logger = LogManager.GetLogger(GetType());
		}

		/// <summary>
		/// Works in one pass over the accommodations, then a final cleanup pass. Each Tapkey call
		/// is awaited in turn, so a failed call only skips that one change.
		/// </summary>
		public async Task Handle(SyncTapKeyRequest message)
		{
			// Get data from Garrofen
			var accs = _unitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == null && a.TapKeyLocks != null && a.TapKeyLocks != "").ToList();
			// Client credentials come from configuration; every later Tapkey call reuses this
			// client.
			var client = await TapKeyController.GetTapkeyClient(_configuration["TapkeyClientID"], _configuration["TapkeyClientSecret"], _provideHttpClient.GetClient(HttpClientType.TapKey));

			// This list is fetched once. GetOrCreateContact appends new contacts to it, which
			// later First lookups by id depend on.
			var tapkeyContacts = await TapKeyController.GetContacts(client, message.OwnerAccountId);
			var hasChanges = false;
			// Collects contact ids, not emails, for every contact linked to a reservation in use;
			// the cleanup pass removes tagged contacts that are not in it.
			var handled = new List<string>();
			var grants = new List<Grant>();

			// The first settings row's time zone id is used, falling back to Western Europe.
			// Reservation times are treated as local times in this zone.
			var tijdZone = _unitOfWork.InstellingenOnline.FindAll().Select(s => s.TijdZone).FirstOrDefault();
			TimeZoneInfo timezoneoffset;
			if (!string.IsNullOrWhiteSpace(tijdZone))
			{
				timezoneoffset = TimeZoneInfo.FindSystemTimeZoneById(tijdZone);
			}
			else
			{
				timezoneoffset = TimeZoneInfo.FindSystemTimeZoneById("W. Europe Standard Time");
			}

			// now is local wall-clock time. until is the next local midnight, so only reservations
			// arriving before tomorrow count; at local 14:00 it is 00:00 of the next day.
			var now = TimeZoneInfo.ConvertTimeFromUtc(DateTime.UtcNow, timezoneoffset);
			var until = now.AddDays(1).Date;

			foreach (var acc in accs)
			{
				// This is the UTC date, so a reservation qualifies if it departs after UTC
				// midnight today.
				var departureDate = DateTime.UtcNow.Date;
				var emailsForAcc = new List<string>();
				// Pending grants are rebuilt for each accommodation, so only the current
				// accommodation's changes are sent in its pass.
				grants = new List<Grant>();

				// Distinct collapses the join back to one row per reservation when it has several
				// lines for this accommodation. Only statuses 1, 2, 10 and 16 count.
				var reservations = _unitOfWork.Reservering.AsNoTracking()
									.Join(_unitOfWork.ReserveringRegel.AsNoTracking(), r => r.ID, rr => rr.Reservering, (r, rr) => new { r, rr })
									.Where(x => x.rr.Accommodatie == acc.ID && x.r.Vertrekdatum > departureDate && x.r.Aankomstdatum < until
										&& x.r.IsDeleted == null && (x.r.Status == 1 || x.r.Status == 2 || x.r.Status == 10 || x.r.Status == 16))
									.Select(x => new { x.r.ID, x.r.Vertrekdatum, x.r.Aankomstdatum })
									.Distinct().ToList();

				// Exactly one or two qualifying reservations choose a reservation id; zero or
				// three or more skip the accommodation.
				var reservationId = 0;

				//if 1 departure on today, check the last 1 hour entry
				if (reservations.Count == 1)
				{
					//Bookings with 1 departure on today
					var departure = reservations.First().Vertrekdatum.AddMinutes(acc.HcontrolMargin);
					// Once now passes departure plus HcontrolMargin minutes, the lone reservation
					// no longer gets access.
					if (now > departure) //start of margin
						continue;

					reservationId = reservations.First().ID;
				}
				//if 2 (departures on today && arrival on today), check the first and last hour entries for arrival and departure
				else if (reservations.Count == 2)
				{
					//Bookings with 2 departures on today, one for CHECKING OUT, one for CHECKING IN
					//Check-Out is ALWAYS before Check-in
					var reservationsInOrder = reservations.OrderBy(x => x.Aankomstdatum).ToList();
					// Ordering by arrival makes the first item the departing guest and the last
					// the arriving one.
					var oldGuestCheckedOut = reservationsInOrder.First();
					var currentGuestCheckIn = reservationsInOrder.Last();

					var departure = oldGuestCheckedOut.Vertrekdatum.AddMinutes(acc.HcontrolMargin); // Start of the first, until last cleaning margin expires from the day before
					// Access is skipped during the 30 minutes after the departing guest's margin.
					// With departure 10:00 and margin 60, the window is 11:00 to 11:30. At 10:30
					// the old guest is chosen, at 11:10 the accommodation is skipped, and at 11:45
					// the new guest is chosen.
					var arrival = departure.AddMinutes(30);
					if (departure < now && arrival > now) //start of margin
						continue;

					reservationId = now > departure ? currentGuestCheckIn.ID : oldGuestCheckedOut.ID;
				}
				else
				{
					continue;
				}

				// Loads the chosen reservation with its travellers, customer and lines, which the
				// grant steps below read.
				var reservering = _unitOfWork.Reservering.IncludeOptimizedByPath("ReserveringReiziger").IncludeOptimizedByPath("Klant").IncludeOptimizedByPath("ReserveringRegel").Where(r => r.ID == reservationId).First();

				//accommodation is in use..
				var contact = tapkeyContacts.Where(t => t.identifier == reservering.Klant.Email).FirstOrDefault();
				// This lookup is exact and case-sensitive. It only marks an existing contact as in
				// use, so it survives cleanup even when no update is pending.
				if (contact != null)
				{
					handled.Add(contact.id);
					emailsForAcc.Add(contact.id);
				}

				//grants for Reisigers
				foreach (var reiziger in reservering.ReserveringReiziger)
				{
					if (!string.IsNullOrWhiteSpace(reiziger.Email))
					{
						var contactForReiziger = tapkeyContacts.Where(t => t.identifier == reiziger.Email).FirstOrDefault();
						if (contactForReiziger != null)
						{
							handled.Add(contactForReiziger.id);
							emailsForAcc.Add(contactForReiziger.id);
						}
					}
				}

				// Grants are only sent while the reservation's HcontrolUpdate flag is set.
				// Clearing it below stops later runs, or later accommodations on the same booking,
				// from sending them again.
				if (reservering.HcontrolUpdate == true)
				{
					//Save update enable here, so if another accommodation is on the same booking, the system will not updates it twice.
					acc.HControlSendOn = DateTime.UtcNow;
					_unitOfWork.Accommodatie.Update(acc);
					hasChanges = true;

					if (!string.IsNullOrWhiteSpace(reservering.Klant.Email))
					{
						reservering.HcontrolUpdate = false;
						_unitOfWork.Reservering.Update(reservering);
						// Matches by trimmed, lower-cased email, or creates the contact with the
						// customer's name and reservation number.
						var contactKlant = await GetOrCreateContact(tapkeyContacts, client, message.OwnerAccountId, reservering.Klant.Email, reservering.Klant.Contactpersoon, reservering.Reserveringnummer.GetValueOrDefault());

						emailsForAcc.AddIfNotExists(contactKlant.id);
						handled.AddIfNotExists(contactKlant.id);

						var regels = reservering.ReserveringRegel;
						foreach (var regel in regels)
						{
							if (regel.RegelSoort == Data.Models.RegelSoort.Accommodatie && regel.HideOnPrint is false && regel.Accommodatie == acc.ID)
							{
								// A line's KostenVanaf/KostenTotEnMet override the window.
								// Otherwise access runs from arrival minus HcontrolMarginArrival
								// to departure plus HcontrolMargin, converted from local time to
								// UTC.
								var arrivalDate = TimeZoneInfo.ConvertTimeToUtc(regel.KostenVanaf?? reservering.Aankomstdatum.AddMinutes(-acc.HcontrolMarginArrival), timezoneoffset);
								var dateTotEnMet = TimeZoneInfo.ConvertTimeToUtc(regel.KostenTotEnMet?? reservering.Vertrekdatum.AddMinutes(acc.HcontrolMargin), timezoneoffset);

								// TapKeyLocks is a comma-separated list of lock ids; each trimmed
								// id gets its own grant.
								var locks = acc.TapKeyLocks.Split(new[] { ',' });
								foreach (var l in locks)
								{
									AddGrant(grants, new Grant { validFrom = arrivalDate, validBefore = dateTotEnMet, contactId = contactKlant.id, boundLockId = l.Trim() });
								}
							}
						}

						// Adds grants for the customer's other current stays on any synced
						// accommodation, so patching and revoking below see the full set.
						AddOtherGrantsForThisContact(accs, reservering.Klant.Email, contactKlant.id, until, timezoneoffset, grants);
					}

					//Grants for Reizigers
					var reizigers = reservering.ReserveringReiziger;
					foreach (var reiziger in reizigers)
					{
						if (string.IsNullOrWhiteSpace(reiziger.Email))
						{
							continue;
						}

						// A traveller assigned to another accommodation gets grants on that
						// accommodation's locks, looked up in accs.
						if (reiziger.Accommodatie != null && reiziger.Accommodatie.Value != acc.ID)
						{
							var contactReiziger = await GetOrCreateContact(tapkeyContacts, client, message.OwnerAccountId, reiziger.Email, reiziger.Naam, reservering.Reserveringnummer.GetValueOrDefault());

							emailsForAcc.AddIfNotExists(contactReiziger.id);
							handled.AddIfNotExists(contactReiziger.id);

							var arrivalDate = TimeZoneInfo.ConvertTimeToUtc(reiziger.Aankomst?? reservering.Aankomstdatum.AddMinutes(-acc.HcontrolMarginArrival), timezoneoffset);
							var dateTotEnMet = TimeZoneInfo.ConvertTimeToUtc(reiziger.Vertrek?? reservering.Vertrekdatum.AddMinutes(acc.HcontrolMargin), timezoneoffset);

							var locks = accs.First(a => a.ID == reiziger.Accommodatie.Value).TapKeyLocks.Split(new[] { ',' });
							foreach (var l in locks)
							{
								AddGrant(grants, new Grant { validFrom = arrivalDate, validBefore = dateTotEnMet, contactId = contactReiziger.id, boundLockId = l.Trim() });
							}

							AddOtherGrantsForThisContact(accs, reiziger.Email, contactReiziger.id, until, timezoneoffset, grants);
						}
						else
						{
							// A traveller with no accommodation, or with this one, gets grants on
							// this accommodation's locks.
							var contactReiziger = await GetOrCreateContact(tapkeyContacts, client, message.OwnerAccountId, reiziger.Email, reiziger.Naam, reservering.Reserveringnummer.GetValueOrDefault());

							emailsForAcc.AddIfNotExists(contactReiziger.id);
							handled.AddIfNotExists(contactReiziger.id);

							var arrivalDate = TimeZoneInfo.ConvertTimeToUtc(reiziger.Aankomst?? reservering.Aankomstdatum.AddMinutes(-acc.HcontrolMarginArrival), timezoneoffset);
							var dateTotEnMet = TimeZoneInfo.ConvertTimeToUtc(reiziger.Vertrek?? reservering.Vertrekdatum.AddMinutes(acc.HcontrolMargin), timezoneoffset);

							foreach (var l in acc.TapKeyLocks.Split(new[] { ',' }))
							{
								AddGrant(grants, new Grant { validFrom = arrivalDate, validBefore = dateTotEnMet, contactId = contactReiziger.id, boundLockId = l.Trim() });
							}

							AddOtherGrantsForThisContact(accs, reiziger.Email, contactReiziger.id, until, timezoneoffset, grants);
						}
					}

					// Set true for each active existing grant and cleared when a pending grant
					// patches it. If it stays true, the existing grant matched nothing.
					var grantRemoved = false;
					// emailsForAcc holds contact ids; Distinct stops a shared customer and
					// traveller from being processed twice.
					var uniqueContactEmails = emailsForAcc.Distinct().ToList(); //if Klant, klant reiziger are the same, the contact will be handled twice.
					foreach (var contactToKeep in uniqueContactEmails)
					{
						var existingTkLocks = await TapKeyController.GetGrantsForContact(client, message.OwnerAccountId, contactToKeep); // the grant for the additional contact is existing, should be renewed.
						var actualContact = tapkeyContacts.First(x => x.id == contactToKeep);
						foreach (var grant in existingTkLocks)
						{
							// Inactive existing grants are left as they are.
							if (grant.active)
							{
								grantRemoved = true;
								// The scan runs backwards so RemoveAt does not shift entries still
								// to be visited. Patched grants are removed so they are not
								// created again below.
								for (var i = grants.Count - 1; i >= 0; i--)
								{
									var ta = grants[i];
									if (grant.boundLockId == ta.boundLockId && ta.contactId == grant.contactId)
									{
										try
										{
											_logger.Debug($"Patch Grant for {ta.contactId} for lock {ta.boundLockId}");
											await TapKeyController.PatchGrant(client, message.OwnerAccountId, ta, grant.id);
											_eventPublisher.Send(AccessSyncCompleted.CreateSucceeded(acc.ID, "tapkey", actualContact.identifier.MaskEmail(), "granted"));
											grants.RemoveAt(i);
											grantRemoved = false;
										}
										catch (Exception e)
										{
											_logger.Fatal(e);
										}

										// continue only moves to the next pending grant, so every
										// pending grant with the same lock and contact is patched
										// against this grant id.
										continue;
									}
								}

								// Unmatched active grants are revoked only on contacts whose
								// comment carries the marker text. Other contacts keep their
								// grants, and a failed patch also leads here.
								if (grantRemoved && actualContact.comment != null && actualContact.comment.Contains("Created by Garrofen PMS")) // remove all grants for other accommodations for this reservation, if contact was handled by other available acc)
								{
									//remove the grant for the unwanted accommodation
									try
									{
										_logger.Debug($"Revoke Grant for {grant.contactId} for lock {grant.boundLockId}");
										await TapKeyController.RevokeGrant(client, message.OwnerAccountId, grant.id);
										_eventPublisher.Send(AccessSyncCompleted.CreateSucceeded(acc.ID, "tapkey", actualContact.identifier.MaskEmail(), "revoked"));
									}
									catch (Exception e)
									{
										_logger.Fatal(e);
									}
								}
							}
						}
					}

					// Whatever is still pending had no active existing grant to patch, so it is
					// created new.
					foreach (var acco in grants)
					{
						try
						{
							_logger.Debug($"Create Grant for {acco.contactId} for lock {acco.boundLockId}");
							await TapKeyController.CreateGrant(client, message.OwnerAccountId, acco);
							_eventPublisher.Send(AccessSyncCompleted.CreateSucceeded(acc.ID, "tapkey", tapkeyContacts.First(x => x.id == acco.contactId).identifier.MaskEmail(), "granted"));
						}
						catch (Exception e)
						{
							_logger.Fatal(e);
						}
					}

					// Saves the accommodation and reservation updates queued above. Once
					// hasChanges is set, it stays true for the rest of the run.
					if (hasChanges)
					{
						_unitOfWork.Commit();
					}
				}
			}

			//Remove Grants no longer handled
			foreach (var contactToKeep in tapkeyContacts)
			{
				// Only marker-tagged contacts are cleaned up: each of their grants is revoked,
				// then the contact is deleted. The event uses accommodation id 0 because no single
				// accommodation applies.
				if (contactToKeep.comment != null && contactToKeep.comment.Contains("Created by Garrofen PMS") && handled.Contains(contactToKeep.id) is false)
				{
					var existingTkLocks = await TapKeyController.GetGrantsForContact(client, message.OwnerAccountId, contactToKeep.id);
					foreach (var grant in existingTkLocks)
					{
						try
						{
							await TapKeyController.RevokeGrant(client, message.OwnerAccountId, grant.id);
						}
						catch (Exception e)
						{
							_logger.Fatal(e);
						}
					}
					try
					{
						// The contact is removed even if some revocations above failed.
						await TapKeyController.RemoveContact(client, message.OwnerAccountId, contactToKeep.id);
						_eventPublisher.Send(AccessSyncCompleted.CreateSucceeded(0, "tapkey", contactToKeep.identifier.MaskEmail(), "removed"));
					}
					catch (Exception e)
					{
						_logger.Fatal(e);
					}
				}
			}
		}

		/// <summary>
		/// Matches by trimmed, lower-cased identifier. A created contact is appended to
		/// tapkeyContacts, and its creation event passes the reservation number where other events
		/// pass an accommodation id.
		/// </summary>
		private async Task<Contact> GetOrCreateContact(List<Contact> tapkeyContacts, JsonHttpClient client, string ownerId, string email, string contactpersoon, int reserveringnummer)
		{
			if (tapkeyContacts.Any(t => t.identifier.ToLower().Trim() == email.ToLower().Trim()) is false)
			{
				var contactReiziger = await TapKeyController.CreateContact(client, ownerId, email, $"{contactpersoon} - reservation: {reserveringnummer}");
				tapkeyContacts.Add(contactReiziger);
				_eventPublisher.Send(AccessSyncCompleted.CreateSucceeded(reserveringnummer, "tapkey", email.MaskEmail(), "created"));
				return contactReiziger;
			}
			else
			{
				return tapkeyContacts.FirstOrDefault(t => t.identifier.ToLower().Trim() == email.ToLower().Trim());
			}
		}

		/// <summary>
		/// Skips a grant only when an existing one has the same start, end, contact and lock. The
		/// same lock with a different window is added as a separate grant.
		/// </summary>
		private void AddGrant(List<Grant> grants, Grant newgrant)
		{
			foreach (var item in grants)
			{
				if (item.validFrom == newgrant.validFrom && item.validBefore == newgrant.validBefore && item.contactId == newgrant.contactId && item.boundLockId == newgrant.boundLockId)
				{
					return;
				}
			}

			grants.Add(newgrant);
		}

		/// <summary>
		/// Collects reservation ids where the email belongs either to the customer or to a
		/// traveller. Grants are added straight into grantsToCreate, which is the caller's list.
		/// </summary>
		private void AddOtherGrantsForThisContact(List<Accommodatie> accs, string email, string tapkeyId, DateTime until, TimeZoneInfo timespanOffset, List<Grant> grantsToCreate)
		{
			var klanten = _unitOfWork.Klant.FindWhere(k => k.Email == email).Select(k => k.ID);
			var ids = _unitOfWork.Reservering.FindWhere(r => klanten.Contains(r.KlantID)).Select(r => r.ID);
			var reizigerIds = _unitOfWork.ReserveringReiziger.FindWhere(r => r.Email == email).Select(r => r.Reservering);

			var reservations = _unitOfWork.Reservering.IncludeOptimizedByPath("ReserveringReiziger").IncludeOptimizedByPath("Klant").IncludeOptimizedByPath("ReserveringRegel").Where(r => ids.Contains(r.ID) || reizigerIds.Contains(r.ID)).ToList();
			// This filter compares departure with the current UTC time rather than today's date,
			// unlike the query in Handle.
			foreach (var reservering in reservations.Where(r => r.Vertrekdatum > DateTime.UtcNow && r.Aankomstdatum < until && r.IsDeleted == null && (r.Status == 1 || r.Status == 2 || r.Status == 10 || r.Status == 16)))
			{
				// Reservations found through a traveller email are skipped unless the
				// reservation's own Email also equals it.
				if (reservering.Email != email) // only usefull reservations with this email
				{
					continue;
				}

				var regels = reservering.ReserveringRegel;
				foreach (var regel in regels)
				{
					if (regel.RegelSoort == Data.Models.RegelSoort.Accommodatie && regel.HideOnPrint is false)
					{
						// Lines for accommodations outside accs add nothing, since those have no
						// Tapkey locks.
						var acc = accs.FirstOrDefault(a => a.ID == regel.Accommodatie.Value);
						if (acc != null)
						{
							var arrivalDate = TimeZoneInfo.ConvertTimeToUtc(regel.KostenVanaf?? reservering.Aankomstdatum.AddMinutes(-acc.HcontrolMarginArrival), timespanOffset);
							var dateTotEnMet = TimeZoneInfo.ConvertTimeToUtc(regel.KostenTotEnMet?? reservering.Vertrekdatum.AddMinutes(acc.HcontrolMargin), timespanOffset);

							var locks = acc.TapKeyLocks.Split(new[] { ',' });
							foreach (var l in locks)
							{
								AddGrant(grantsToCreate, new Grant { validFrom = arrivalDate, validBefore = dateTotEnMet, contactId = tapkeyId, boundLockId = l.Trim() });
							}
						}
					}
				}

				//then do the reizigers
				foreach (var reiziger in reservering.ReserveringReiziger)
				{
					if (string.IsNullOrWhiteSpace(reiziger.Email) || reiziger.Email != email)
					{
						continue;
					}

					// Travellers get grants only on an assigned accommodation found in accs;
					// travellers without one are skipped here.
					var acc = accs.FirstOrDefault(a => reiziger.Accommodatie != null && a.ID == reiziger.Accommodatie.Value);
					if (acc != null)
					{
						if (reiziger.Accommodatie != null)
						{
							if (reiziger.Accommodatie.Value != acc.ID)
							{
								continue;
							}
						}

						var arrivalDate = TimeZoneInfo.ConvertTimeToUtc(reiziger.Aankomst?? reservering.Aankomstdatum.AddMinutes(-acc.HcontrolMarginArrival), timespanOffset);
						var dateTotEnMet = TimeZoneInfo.ConvertTimeToUtc(reiziger.Vertrek?? reservering.Vertrekdatum.AddMinutes(acc.HcontrolMargin), timespanOffset);

						var locks = acc.TapKeyLocks.Split(new[] { ',' });
						foreach (var l in locks)
						{
							AddGrant(grantsToCreate, new Grant { validFrom = arrivalDate, validBefore = dateTotEnMet, contactId = tapkeyId, boundLockId = l.Trim() });
						}
					}
				}
			}
		}
	}
}
