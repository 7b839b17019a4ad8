/*
 * Pulls reservations from TOR booking systems over XML-RPC through a proxy generated from
 * ITorClient. GetAllReservationsFromLastDays reads each distinct set of TOR credentials from
 * non-deleted accommodations and logs in with each set. It then lists reservations in a short date
 * window, skips those already stored and fetches details for the rest, collecting per-account and
 * per-reservation failures as text instead of throwing. GetReservation fetches one reservation's
 * details for a given login, without the duplicate check or the error collection.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;
using System.Net;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Data.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Dto;
using CookComputing.XmlRpc;
using Garrofen.ReserveringsProgramma;

namespace DAL.Controllers
{
    public class TorGateway
    {

        public Tuple<List<ReservationDetails>, string> GetAllReservationsFromLastDays(IUnitOfWork unitOfWork)
        {
            // Sets the process-wide ServicePointManager protocol mask, so it affects every later
            // HTTPS call in the process, not just TOR calls.
            System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;

            var res = new List<ReservationDetails>();
            // Distinct on the projected anonymous type compares username, password and type
            // together, so accommodations that share one TOR account are polled once. Deleted
            // accommodations and those with blank credentials are left out.
            var accommodaties = unitOfWork.Accommodatie.AsNoTracking().Where(a => !a.IsDeleted.HasValue && !string.IsNullOrWhiteSpace(a.TorUsername) && !string.IsNullOrWhiteSpace(a.TorPassword))
                .Select(a => new { TorUsername = a.TorUsername, TorPassword = a.TorPassword, TorType = a.TorType }).Distinct().ToList();

            var client = (ITorClient)XmlRpcProxyGen.Create(typeof(ITorClient));

            var accountsWithGetProblems = "";

            foreach (var acc in accommodaties)
            {
                try
                {
                    // One proxy serves all accounts, so the Url is reassigned per account. For a
                    // TorType outside these three, the Url keeps whatever value it had before this
                    // iteration.
                    if (acc.TorType == (int)TorType.VVVAmeland)
                        ((IXmlRpcProxy)client).Url = "https://zoekenboek.vvvameland.nl/xmlrpc/";
                    else if (acc.TorType == (int)TorType.VVVSchiermonnikoog)
                        ((IXmlRpcProxy)client).Url = "https://zoekenboek.vvvschiermonnikoog.nl/xmlrpc/";
                    else if (acc.TorType == (int)TorType.VVVTerschelling)
                        ((IXmlRpcProxy)client).Url = "https://zoekenboek.vvvterschelling.nl/xmlrpc/";

                    var key = client.login(acc.TorUsername, acc.TorPassword);
                    // The window runs from yesterday in local time to today in UTC, both sent as
                    // day-month-year strings.
                    var reservations = client.getReservations(key, DateTime.Now.AddDays(-1).ToString("dd-MM-yyyy"), DateTime.UtcNow.ToString("dd-MM-yyyy"));
                    foreach (var r in reservations)
                    {
                        try
                        {
                            // A non-deleted reservation already stored with this external number
                            // is skipped, so repeated runs do not import it twice.
                            if (DoesReservationExists(unitOfWork, r.resnr))
                                continue;

                            var details = client.getReservationDetails(key, r.resnr);
                            DecodeDetails(details);
                            res.Add(details);
                        }
                        catch (Exception e)
                        {
                            // A failure on one reservation is recorded, and the loop moves on to
                            // the next reservation of the same account.
                            accountsWithGetProblems = accountsWithGetProblems + "Fout bij importeren reservering TOR, nummer " + r.resnr + " en gebruikersnaam " + acc.TorUsername + ": " + e?.Message + Environment.NewLine;
                        }
                    }
                }
                catch (Exception e)
                {
                    // Login or listing failures land here and skip the rest of that account only.
                    accountsWithGetProblems = accountsWithGetProblems + "Fout bij ophalen reserveringen voor gebruikersnaam " + acc.TorUsername + ": " + e?.Message + Environment.NewLine;
                }
            }

            // Item2 is an empty string when nothing failed.
            return Tuple.Create(res, accountsWithGetProblems);
        }

        private bool DoesReservationExists(IUnitOfWork unitOfWork, string resnr)
        {
            return unitOfWork.Reservering.AsNoTracking().Any(r => !r.IsDeleted.HasValue && r.ExternReserveringnummer == resnr);
        }

        /// <summary>
        /// decodeUTF8String returns its argument as-is, so these assignments keep the received
        /// values. A null guests array is skipped.
        /// </summary>
        private void DecodeDetails(ReservationDetails mvrDetails)
        {
            mvrDetails.clientLastname = decodeUTF8String(mvrDetails.clientLastname);
            mvrDetails.clientAddress = decodeUTF8String(mvrDetails.clientAddress);
            mvrDetails.clientCountry = decodeUTF8String(mvrDetails.clientCountry);
            mvrDetails.clientInitials = decodeUTF8String(mvrDetails.clientInitials);
            mvrDetails.clientInfix = decodeUTF8String(mvrDetails.clientInfix);
            mvrDetails.clientCity = decodeUTF8String(mvrDetails.clientCity);
            if (mvrDetails.guests != null)
            {
                for (int i = 0; i < mvrDetails.guests.Length; i++)
                {
                    mvrDetails.guests[i].initials = decodeUTF8String(mvrDetails.guests[i].initials);
                    mvrDetails.guests[i].infix = decodeUTF8String(mvrDetails.guests[i].infix);
                    mvrDetails.guests[i].lastname = decodeUTF8String(mvrDetails.guests[i].lastname);
                }
            }
        }

        /// <summary>
        /// Takes the first accommodation with this TOR username, with no filter for deleted records
        /// or blank credentials, and returns an empty ReservationDetails rather than null when none
        /// matches. Login and lookup errors propagate to the caller, and the details are not passed
        /// through DecodeDetails.
        /// </summary>
        public ReservationDetails GetReservation(string login, string resnr, IUnitOfWork unitOfWork)
        {
            System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;

            var accommodatie = unitOfWork.Accommodatie.AsNoTracking().Where(a => a.TorUsername == login).FirstOrDefault();
            if (accommodatie == null)
                return new ReservationDetails();

            var client = (ITorClient)XmlRpcProxyGen.Create(typeof(ITorClient));

            if (accommodatie.TorType == (int)TorType.VVVAmeland)
                ((IXmlRpcProxy)client).Url = "https://zoekenboek.vvvameland.nl/xmlrpc/";
            else if (accommodatie.TorType == (int)TorType.VVVSchiermonnikoog)
                ((IXmlRpcProxy)client).Url = "https://zoekenboek.vvvschiermonnikoog.nl/xmlrpc/";
            else if (accommodatie.TorType == (int)TorType.VVVTerschelling)
                ((IXmlRpcProxy)client).Url = "https://zoekenboek.vvvterschelling.nl/xmlrpc/";

            var key = client.login(accommodatie.TorUsername, accommodatie.TorPassword);
            var details = client.getReservationDetails(key, resnr);

            return details;
        }

        private string decodeUTF8String(string utf8Str)
        {
            return utf8Str;
        }
    }
}
