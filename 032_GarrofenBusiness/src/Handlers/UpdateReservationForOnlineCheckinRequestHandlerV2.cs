/*
 * Applies a guest's online check-in changes to a reservation found by its OnlineCheckinId. The
 * reservation is loaded into the reservation controller, and the guest must prove access with
 * ResCheck. Customer details then come from the request's Klant (v1) or from its first traveller
 * (v2). The traveller list is trimmed or extended and copied over, check-in times and the
 * emergency contact are set, and the reservation is saved with an audit record when DoSave is set.
 * Whatever happens, a placeholder for the found id is built and returned.
 */
namespace Garrofen.Business.Handlers
{
    using Garrofen.Business.Helpers;
    using Garrofen.Business.Interfaces.Helpers;
    using Garrofen.Business.Interfaces.Models;
    using Garrofen.Business.Interfaces.Models.Reports;
    using ReserveringPlaceholder = Garrofen.Business.Interfaces.Models.Reports.ReserveringPlaceholder;
    using Garrofen.Business.Requests;
    using Garrofen.Data.Interfaces;
    using Garrofen.Data.Models;
    using Garrofen.Messaging.Interfaces;
    using Garrofen.ReserveringsProgramma.Controllers;
    using ServiceStack;
    using ServiceStack.FluentValidation;
    using ServiceStack.Logging;
    using System;
    using System.Collections.Generic;
    using System.Data.Entity;
    using System.Linq;
    using System.Threading.Tasks;

    public class UpdateReservationForOnlineCheckinRequestHandlerV2 : IHandleAsync<UpdateReservationForOnlineCheckinRequestV2, ReserveringPlaceholder>
    {
        private readonly ILog _logger;

        private readonly IUnitOfWork _UnitOfWork;

        private readonly IReserveringBeheerController _reserveringbeheercontroller;
        private readonly Garrofen.Business.Interfaces.ISettingsController _settingsController;
        private readonly IAuditHelper _auditController;

        private readonly ICreateReserveringPlaceholders _createReserveringPlaceholders;

        public UpdateReservationForOnlineCheckinRequestHandlerV2(IUnitOfWork unitOfWork, IReserveringBeheerController reserveringbeheercontroller, Garrofen.Business.Interfaces.ISettingsController settingsController, IAuditHelper auditController, ICreateReserveringPlaceholders createReserveringPlaceholders)
        {
            _createReserveringPlaceholders = createReserveringPlaceholders;
            _auditController = auditController;
            _settingsController = settingsController;
            _UnitOfWork = unitOfWork;
            _reserveringbeheercontroller = reserveringbeheercontroller;
            _logger = LogManager.GetLogger(this.GetType());
        }

        /// <summary>
        /// The checks run in order and the first failure throws a ValidationException. The email
        /// must pass IsEmail, the postcode may be at most 10 characters, check-in may not precede
        /// AanbetalingDatum, and checkout may not be later than VertrekTijd.
        /// </summary>
        private void ValidateInput(UpdateReservationForOnlineCheckinRequestV2 message)
        {

            if (!message.Reservation.Klant.Email.IsEmail())
            {
                throw new ValidationException("Invalid Email Address");
            }

            if (message.Reservation.Klant.Postcode.Length > 10)
            {
                throw new ValidationException("Zipcode too long");
            }

            if (message.Reservation.ExpectedCheckinTijd < message.Reservation.AanbetalingDatum)
            {
                throw new ValidationException("Checkintime cannot be earlier than the arrival date");
            }

            if (message.Reservation.ExpectedCheckoutTijd > message.Reservation.VertrekTijd)
            {
                throw new ValidationException("Checkintime cannot be later than the departure date");
            }
        }

        public async Task<ReserveringPlaceholder> Handle(UpdateReservationForOnlineCheckinRequestV2 message)
        {
            _logger.Info("UpdateReservationForOnlineCheckinRequestHandler for " + _UnitOfWork.DatabaseName, message);

            InstellingenOnline settingsOnline = await _settingsController.GetSettingsOnlineAsync();
            // A malformed ResGuid throws a FormatException here, before any lookup.
            Guid guid = Guid.Parse(message.ResGuid);

            // FirstOrDefaultAsync on an int yields 0 when no reservation matches, which the check
            // below relies on.
            int reservering = await _UnitOfWork.Reservering.AsNoTracking().Where(r => r.OnlineCheckinId == guid).Select(r => r.ID).FirstOrDefaultAsync();

            if (reservering != 0)
            {
                // ReadAsync loads the reservation into the controller's state, and all later edits
                // work on that state. The JSON snapshot is taken before any edit so the audit
                // record can show the old values.
                await _reserveringbeheercontroller.ReadAsync(reservering);
                var original = _reserveringbeheercontroller.Reservering.ToJsonString();

                // DisableBereken is set before any traveller or date change reaches the
                // controller.
                if (!settingsOnline.ReizigersVertrekAanpassen)
                {
                    _reserveringbeheercontroller.DisableBereken = true;
                }

                _logger.Info($"Reservation with number {_reserveringbeheercontroller.Reservering.Reserveringnummer} found", _reserveringbeheercontroller.Reservering.Klant);

                // ResCheck must equal, ignoring case, a non-blank Email, Email2 or Openid of the
                // customer or of the invoice customer. The invoice customer may be null. Blank
                // values never match. If nothing matches, no data changes, but a placeholder is
                // still returned.
                if ((!string.IsNullOrWhiteSpace(_reserveringbeheercontroller.Reservering.Klant.Email) && string.Compare(_reserveringbeheercontroller.Reservering.Klant.Email, message.ResCheck, ignoreCase: true) == 0) ||
                       (!string.IsNullOrWhiteSpace(_reserveringbeheercontroller.Reservering.Klant.Email2) && string.Compare(_reserveringbeheercontroller.Reservering.Klant.Email2, message.ResCheck, ignoreCase: true) == 0) ||
                       (!string.IsNullOrWhiteSpace(_reserveringbeheercontroller.Reservering.FactuurKlant?.Email2) && string.Compare(_reserveringbeheercontroller.Reservering.FactuurKlant?.Email2, message.ResCheck, ignoreCase: true) == 0) ||
                       (!string.IsNullOrWhiteSpace(_reserveringbeheercontroller.Reservering.FactuurKlant?.Email) && string.Compare(_reserveringbeheercontroller.Reservering.FactuurKlant?.Email, message.ResCheck, ignoreCase: true) == 0) ||
                       (!string.IsNullOrWhiteSpace(_reserveringbeheercontroller.Reservering.FactuurKlant?.Openid) && string.Compare(_reserveringbeheercontroller.Reservering.FactuurKlant?.Openid, message.ResCheck, ignoreCase: true) == 0) ||
                       (!string.IsNullOrWhiteSpace(_reserveringbeheercontroller.Reservering.Klant.Openid) && string.Compare(_reserveringbeheercontroller.Reservering.Klant.Openid, message.ResCheck, ignoreCase: true) == 0))
                {
                    // The v1 branch needs a Klant in the request and IsV2 false. Otherwise the v2
                    // branch runs only when at least one traveller is sent.
                    if (message.Reservation.Klant != null && !message.IsV2)
                    {
                        // Is v1!
                        var curRes = _reserveringbeheercontroller.Reservering;

                        // A separate Klant entity is loaded from the unit of work and updated,
                        // rather than the controller's copy.
                        var klant = await _UnitOfWork.Klant.FindWhere(k => k.ID == curRes.Klant.ID).FirstOrDefaultAsync();
                        klant.Adres = message.Reservation.Klant.Adres;
                        // A new email is taken only when Email2 is blank, and the old address
                        // moves to Email2. For example, Email "a@x" and new "b@x" give Email "b@x"
                        // and Email2 "a@x". When Email2 is already filled, the new address is
                        // ignored.
                        if (klant.Email != message.Reservation.Klant.Email && string.IsNullOrWhiteSpace(klant.Email2))
                        {
                            klant.Email2 = klant.Email;
                            klant.Email = message.Reservation.Klant.Email;
                        }
                        klant.TelefoonThuis = message.Reservation.Klant.TelefoonThuis;
                        klant.TelefoonMobiel = message.Reservation.Klant.TelefoonMobiel;
                        klant.Woonplaats = message.Reservation.Klant.Woonplaats;
                        klant.Land = message.Reservation.Klant.LandId;

                        if (!string.IsNullOrWhiteSpace(message.Reservation.Klant.Iban))
                        {
                            // Spaces are stripped from the IBAN. A blank IBAN keeps the stored
                            // one.
                            klant.IBAN = message.Reservation.Klant.Iban.Replace(" ", "");
                        }


                        klant.Postcode = message.Reservation.Klant.Postcode;
                        _UnitOfWork.Klant.Update(klant);
                    }
                    else if (message.Reservation.Reizigers.Count > 0)
                    {
                        var curRes = _reserveringbeheercontroller.Reservering;

                        // Is V2 reservation
                        var klant = await _UnitOfWork.Klant.FindWhere(k => k.ID == curRes.KlantID).FirstOrDefaultAsync();
                        var nDetails = message.Reservation.Reizigers[0];

                        _logger.Info($"Update customer {klant.ID}", nDetails);

                        // Update de factuur klant
                        klant.Adres = nDetails.Adres;
                        // The address is split at its last space, so "Main Street 12" gives Straat
                        // "Main Street" and Huisnummer "12". Without a space, Straat and
                        // Huisnummer keep their values.
                        if (nDetails.Adres.Contains(" "))
                        {
                            klant.Straat = nDetails.Adres.Substring(0, nDetails.Adres.LastIndexOf(" "));
                            klant.Huisnummer = nDetails.Adres.Substring(nDetails.Adres.LastIndexOf(" ") + 1);
                        }

                        // Only Email2 receives the traveller's email, and Email is left as it was.
                        klant.Email2 = nDetails.Email;

                        if (!string.IsNullOrWhiteSpace(message.Reservation.Klant?.NaamRekeninghouder))
                        {
                            klant.NaamRekeninghouder = message.Reservation.Klant?.NaamRekeninghouder;
                        }

                        if (!string.IsNullOrWhiteSpace(message.Reservation.Klant?.Iban))
                        {
                            klant.IBAN = message.Reservation.Klant?.Iban;
                        }

                        klant.TelefoonThuis = nDetails.Telefoon;
                        klant.Woonplaats = nDetails.Woonplaats;


                        // A LandId of 0 keeps the current country.
                        if (nDetails.LandId != 0) { klant.Land = nDetails.LandId; }

                        klant.Postcode = nDetails.Postcode;
                        _UnitOfWork.Klant.Update(klant);
                    }

                    var res = _reserveringbeheercontroller.Reservering.ReserveringReiziger;
                    // The number of travellers kept is the larger of the sent count and
                    // AantalPersonen. For example, 3 sent, AantalPersonen 2 and 5 stored give 3,
                    // so indices 4 and 3 are removed. Removing from the end keeps the lower
                    // indices valid.
                    int count = Math.Max(message.Reservation.Reizigers.Count, _reserveringbeheercontroller.Reservering.AantalPersonen);

                    if (res.Count > count)
                    {
                        for (int i = res.Count - 1; i > count - 1; i--)
                        {
                            _reserveringbeheercontroller.RemoveReiziger(i);
                        }
                    }
                    // The list is read again after the removals, so the loop below uses the
                    // controller's current collection.
                    res = _reserveringbeheercontroller.Reservering.ReserveringReiziger;
                    for (int i = 0; i < message.Reservation.Reizigers.Count; i++)
                    {
                        if (i + 1 <= count)
                        {
                            // Missing slots are appended, so 1 stored traveller and 3 sent add two
                            // new ReserveringReiziger entries.
                            if (res.Count < i + 1) { res.Add(new ReserveringReiziger()); }
                            _logger.Info("Update reiziger", message.Reservation.Reizigers[i]);

                            res[i].Naam = message.Reservation.Reizigers[i].Naam;
                            res[i].Geboortedatum = message.Reservation.Reizigers[i].Geboortedatum;
                            // A missing birth date gives the year of DateTime's default value,
                            // which is 1.
                            res[i].Geboortejaar = message.Reservation.Reizigers[i].Geboortedatum.GetValueOrDefault().Year;
                            res[i].Adres = message.Reservation.Reizigers[i].Adres;
                            res[i].Postcode = message.Reservation.Reizigers[i].Postcode;
                            res[i].Plaats = message.Reservation.Reizigers[i].Woonplaats;
                            res[i].Land = message.Reservation.Reizigers[i].LandId;
                            res[i].Telefoon = message.Reservation.Reizigers[i].Telefoon;
                            res[i].Email = message.Reservation.Reizigers[i].Email;
                            res[i].IdKaart = message.Reservation.Reizigers[i].IDKaart;
                            res[i].Kenteken = message.Reservation.Reizigers[i].Kenteken;
                            res[i].Aankomst = message.Reservation.Reizigers[i].Aankomst;
                            res[i].Vertrek = message.Reservation.Reizigers[i].Vertrek;
                            res[i].Geslacht = message.Reservation.Reizigers[i].Geslacht;
                            res[i].IdKaartType = message.Reservation.Reizigers[i].IdKaartType;
                            res[i].IdKaartDatum = message.Reservation.Reizigers[i].IdKaartDatum;
                        }
                    }
                    // The reservation is recalculated with the new travellers unless
                    // SkipReservationCalculation is on.
                    _reserveringbeheercontroller.SetReizigers(res.ToList(), !settingsOnline.SkipReservationCalculation);

                    _logger.Info("Update reservering", message.Reservation);

                    _reserveringbeheercontroller.Reservering.ExpectedCheckinTijd = message.Reservation.ExpectedCheckinTijd;
                    _reserveringbeheercontroller.Reservering.ExpectedCheckoutTijd = message.Reservation.ExpectedCheckoutTijd;
                    _reserveringbeheercontroller.Reservering.NoodNaam = message.Reservation.NoodNaam;
                    _reserveringbeheercontroller.Reservering.NoodTelefoonnummer = message.Reservation.NoodNummer;

                    // UpdateAsync and the audit record only happen when DoSave is set.
                    if (message.DoSave)
                    {
                        // DisableNotify is set before UpdateAsync so that it applies to this
                        // update.
                        _reserveringbeheercontroller.DisableNotify = true;

                        await _reserveringbeheercontroller.UpdateAsync(UpdateCheckAction.None, false, true);

                        // An audit failure is only logged, because the reservation update has
                        // already been done.
                        try
                        {
                            await _auditController.AddAuditRecordAsync(CrudAction.Update, BusinessType.Reserveringen, original, _reserveringbeheercontroller.Reservering.ToJsonString(), _reserveringbeheercontroller.Reservering.ID, $"Gewijzigd door gast in mijn omgeving");
                        }
                        catch (Exception e)
                        {
                            _logger.Error("Add audit failed", e);
                        }
                    }
                }
            }

            // When no reservation matched, id 0 is passed, and the result of FirstOrDefault may
            // then be null.
            var ids = new List<int>();
            ids.Add(reservering);

            var results = await _createReserveringPlaceholders.CreatePlaceholdersByIdsAsync(ids, false, false, true, true, false);

            return results.FirstOrDefault();
        }
    }
}
