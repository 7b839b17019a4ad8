/*
 * Looks up a reservation for online check-in using a GUID, and verifies the caller with an email
 * or Openid value before returning anything. If the reservation has no travelers, fewer travelers
 * than persons, or travelers without an accommodation, the reservation controller reloads it,
 * auto-assigns travelers and updates it. Blank contact fields of the first traveler are then
 * filled from the customer. Finally a report placeholder is built for that single reservation.
 * Every failed step returns null.
 */
using System;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using ReserveringPlaceholder = Garrofen.Business.Interfaces.Models.Reports.ReserveringPlaceholder;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using System.Linq;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack.Logging;
using System.Collections.Generic;
using System.Data.Entity;
using Z.EntityFramework.Plus;
using Garrofen.Shared;

namespace Garrofen.Business.Handlers
{
    public class GetReservationForOnlineCheckinRequestHandler : IHandleAsync<GetReservationForOnlineCheckinRequest, ReserveringPlaceholder>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICreateReserveringPlaceholders _createReserveringPlaceholders;
        private readonly IReserveringBeheerController _reserveringBeheercontroller;
        public GetReservationForOnlineCheckinRequestHandler(IUnitOfWork unitOfWork, ICreateReserveringPlaceholders createReserveringPlaceholders, IReserveringBeheerController reserveringBeheercontroller)
        {
            _reserveringBeheercontroller = reserveringBeheercontroller;
            _createReserveringPlaceholders = createReserveringPlaceholders;
            _UnitOfWork = unitOfWork;
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task<ReserveringPlaceholder> Handle(GetReservationForOnlineCheckinRequest message)
        {
            _logger.Info(nameof(GetReservationForOnlineCheckinRequestHandler), message);
            if (string.IsNullOrWhiteSpace(message.ResGuid))
            {
                return null;
            }

            Guid resGuid;

            // Dashes are removed first, so "xxxxxxxx-xxxx-…" and the same 32 hex digits without
            // dashes both parse to the same Guid.
            if (!Guid.TryParse(message.ResGuid.Replace("-", string.Empty), out resGuid))
            {
                return null;
            }

            // Travelers, customer and invoice customer are loaded eagerly because the checks and
            // fill-ins below read all three. A null result means no reservation carries this
            // check-in ID.
            var reservering = await _UnitOfWork.Reservering.IncludeOptimized(r => r.ReserveringReiziger).IncludeOptimized(r=> r.Klant).IncludeOptimized(r => r.FactuurKlant).Where(r => r.OnlineCheckinId == resGuid).FirstOrDefaultAsync();

            // The trimmed value is written back onto the message itself.
            message.ResCheck = message.ResCheck?.Trim();

            if (reservering != null)
            {
                // The comparisons ignore case. ResCheck may match the customer's Email or Email2,
                // or the invoice customer's Email or Email2 or Openid, or the customer's Openid.
                // Separately, message.Email may match the customer's Email. Email values are
                // trimmed on both sides, but Openid values are compared untrimmed. A blank stored
                // value never matches.
                if ((!string.IsNullOrWhiteSpace(reservering.Klant.Email?.Trim()) &&
                     string.Compare(reservering.Klant.Email?.Trim(), message.ResCheck?.Trim(), true) == 0) ||
                    (!string.IsNullOrWhiteSpace(message.Email?.Trim()) && string.Compare(reservering.Klant.Email?.Trim(), message.Email?.Trim(),
                        true) == 0) ||
                    (!string.IsNullOrWhiteSpace(reservering.Klant.Email2?.Trim()) &&
                     string.Compare(reservering.Klant.Email2?.Trim(), message.ResCheck?.Trim(),
                         true) == 0) ||
                    (!string.IsNullOrWhiteSpace(reservering.FactuurKlant?.Email?.Trim()) &&
                     string.Compare(reservering.FactuurKlant?.Email?.Trim(), message.ResCheck?.Trim(),
                         true) == 0) ||
                    (!string.IsNullOrWhiteSpace(reservering.FactuurKlant?.Email2?.Trim()) &&
                     string.Compare(reservering.FactuurKlant?.Email2?.Trim(), message.ResCheck?.Trim(), true) == 0) ||
                    (!string.IsNullOrWhiteSpace(reservering.FactuurKlant?.Openid) &&
                     string.Compare(reservering.FactuurKlant?.Openid, message.ResCheck, true) == 0) ||
                    (!string.IsNullOrWhiteSpace(reservering.Klant.Openid) &&
                     string.Compare(reservering.Klant.Openid, message.ResCheck, true) == 0))
                {
                    // For example, with AantalPersonen 4 and three travelers, reassignment runs
                    // even if every traveler already has an accommodation.
                    if (!reservering.ReserveringReiziger.Any() || reservering.ReserveringReiziger.Count < reservering.AantalPersonen || reservering.ReserveringReiziger.Where(r => !r.Accommodatie.HasValue).Any())
                    {
                        // The controller works from its own copy loaded by ID. DisableNotify is
                        // set after the read and before the auto-assign and update.
                        await _reserveringBeheercontroller.ReadAsync(reservering.ID);
                        _reserveringBeheercontroller.DisableNotify = true;
                        var autoassign = _reserveringBeheercontroller.AutoAssignTravelers();
                        // The auto-assign result is grouped, and this flattens all groups into one
                        // traveler list before it is passed to SetReizigers.
                        _reserveringBeheercontroller.SetReizigers(autoassign.SelectMany(x => x.Travelers).ToList(), false);
                        //update
                        await _reserveringBeheercontroller.UpdateAsync(UpdateCheckAction.UpdateMain, false, true, true);
                    }

                    // This checks the collection loaded by the earlier query. This method does not
                    // reload it after the controller update.
                    if (reservering.ReserveringReiziger.Any())
                    {
                        // Only the first traveler gets the customer fallbacks. The changes are
                        // made in memory on the loaded entity, and no save is called here.
                        var res = reservering.ReserveringReiziger[0];

                        if (res.Telefoon.IsNullOrEmptyOrWhiteSpace())
                        {
                            res.Telefoon = reservering.Klant.TelefoonThuis;
                        }

                        // GetValueOrDefault(1) makes a null Land read as 1, so both null and 1 are
                        // replaced by the customer's country.
                        if (res.Land.GetValueOrDefault(1) == 1)
                        {
                            res.Land = reservering.Klant.Land;
                        }

                        if (res.Adres.IsNullOrEmptyOrWhiteSpace())
                        {
                            res.Adres = reservering.Klant.Adres;
                        }

                        if (res.Postcode.IsNullOrEmptyOrWhiteSpace())
                        {
                            res.Postcode = reservering.Klant.Postcode;
                        }

                        if (res.Plaats.IsNullOrEmptyOrWhiteSpace())
                        {
                            res.Plaats = reservering.Klant.Woonplaats;
                        }

                        if (res.Naam.IsNullOrEmptyOrWhiteSpace())
                        {
                            res.Naam = reservering.Klant.Contactpersoon;
                        }

                        if (res.Email.IsNullOrEmptyOrWhiteSpace())
                        {
                            res.Email = reservering.Klant.Email;
                        }
                    }

                    //create placeholder
                    var rerserveringIds = new List<int>();
                    rerserveringIds.Add(reservering.ID);
                    // The placeholders are created by ID, so they come from what that service
                    // reads, not from the in-memory edits made above.
                    var placeholders = await _createReserveringPlaceholders.CreatePlaceholdersByIdsAsync(rerserveringIds, false, false, true, false, true);
                    //Select placeholder
                    return placeholders.FirstOrDefault();
                }
            }

            // This result is the same when no reservation matches and when no check value matches,
            // so a caller cannot tell the two cases apart.
            return null;
        }
    }
}
