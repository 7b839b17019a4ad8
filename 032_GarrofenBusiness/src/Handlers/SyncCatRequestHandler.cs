using CatControlSystems;
using System;
using System.Collections.Generic;
using Garrofen.Messaging.Interfaces;
using System.Net.Mail;
using Garrofen.Data.Interfaces;
using ServiceStack.Logging;
using Garrofen.Business.Requests;
using System.Net.Mime;
using MailMessage = System.Net.Mail.MailMessage;
using System.Linq;
using Garrofen.Data.Models;
using Garrofen.Gateways.Interfaces.SendGrid;
using Garrofen.Business.Interfaces;
using Garrofen.Events;
using Garrofen.Events.Accommodations;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    public class SyncCatRequestHandler : IHandle<SyncCatRequest>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILog _logger;
        private readonly IEmailController _emailController;
        private readonly ISettingsController _settingsController;

        public SyncCatRequestHandler(IUnitOfWork unitOfWork, IEmailController emailController, ISettingsController settingsController)
        {
            _unitOfWork = unitOfWork;
            _emailController = emailController;
            _settingsController = settingsController;
            _logger = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Updates an existing card with the booking's dates, guest name, reference and plates. Any
        /// error reported by the barrier system is raised as an exception.
        /// </summary>
        private void UpdateCard(List<Kenteken> plates, InstellingBase instelling, CatControlSystemsController catController, Card cardtoUpdate, Reservering reservering)
        {
            // The PIN must parse as an integer, or this throws, even when the setting then
            // replaces it with the booking or invoice number. A missing number falls back to the
            // PIN.
            int action = int.Parse(reservering.HcontrolPin);
            if (instelling.CatPinNumberType == CatPinNumberType.Reservering_als_pin)
                action = reservering.Reserveringnummer ?? action;
            else if (instelling.CatPinNumberType == CatPinNumberType.Factuur_als_pin)
                action = reservering.Factuurnummer ?? action;
            // The card reference is the invoice number, else the booking number, else "0".
            Result r = catController.UpdateCard(instelling.CatUrl, instelling.CatRelationApiKey, cardtoUpdate, reservering.Aankomstdatum, reservering.Vertrekdatum, reservering.Klant.Aanhef,
            reservering.Klant.Voornaam, reservering.Klant.Achternaam, (reservering.Factuurnummer ?? reservering.Reserveringnummer ?? 0).ToString(), plates.ToArray(), action.ToString());
            // A single failed command fails the whole update.
            if (r.Commandresult.Any(x => x.Error != null))
            {
                throw new Exception("Foutmelding van CAT:" + Environment.NewLine + String.Join(Environment.NewLine, r.Commandresult.Select(x => x.Error.Message)));
            }

        }

        /// <summary>
        /// Creates a new card of the given type, using the same PIN and reference rules as
        /// UpdateCard.
        /// </summary>
        private string InsertCard(List<Kenteken> plates, InstellingBase instelling, CatControlSystemsController catController, Reservering reservering, Cardtype cardtype)
        {
            int action = int.Parse(reservering.HcontrolPin);
            if (instelling.CatPinNumberType == CatPinNumberType.Reservering_als_pin)
                action = reservering.Reserveringnummer ?? action;
            else if (instelling.CatPinNumberType == CatPinNumberType.Factuur_als_pin)
                action = reservering.Factuurnummer ?? action;

            Result r = catController.InsertCard(instelling.CatUrl, instelling.CatRelationApiKey, cardtype.Id, reservering.Aankomstdatum, reservering.Vertrekdatum, reservering.Klant.Aanhef,
            reservering.Klant.Voornaam, reservering.Klant.Achternaam, (reservering.Factuurnummer ?? reservering.Reserveringnummer ?? 0).ToString(), plates.ToArray(), action.ToString());

            if (r.Commandresult.Any(x => x.Error != null))
            {
                throw new Exception("Foutmelding van CAT:" + Environment.NewLine + String.Join(Environment.NewLine, r.Commandresult.Select(x => x.Error.Message)));
            }

            // Returns the card number from the first command result, or null when there are no
            // results.
            return r.Commandresult.FirstOrDefault()?.Card.Cardnr;
        }        
    }

}
