using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Flat overview row for a reservation with its customer, invoice and guest-count fields.
    /// </summary>
    internal class ReservationsWebView
    {
        public ReservationsWebView() { }
        public int Reserveringnummer { get; set; }
        public int? Factuurnummer { get; set; }
        public int Status { get; set; }
        public string Contactpersoon { get; set; }
        public string Bedrijfsnaam { get; set; }
        public string Adres { get; set; }
        public string Adres2 { get; set; }
        public string Postcode { get; set; }
        public string Woonplaats { get; set; }
        public string Email { get; set; }
        public string Telefoonmobiel { get; set; }
        public string Telefoonthuis { get; set; }
        public string IBAN { get; set; }
        public int Taal { get; set; }
        public string ExtraKostenCodes { get; set; }
        public decimal Betaald { get; set; }
        public decimal Openstaand { get; set; }
        public DateTime? Factuurdatum { get; set; }
        public string Touroperator { get; set; }
        public string Externreserveringnummer { get; set; }
        public string Bron { get; set; }
        public string Gevondenvia { get; set; }
        public string Eigenkenmerk { get; set; }
        public string Vrijveld1 { get; set; }
        public string Vrijveld2 { get; set; }
        public string Vrijveld3 { get; set; }
        public string Vrijveld4 { get; set; }
        public string Vrijveld5 { get; set; }
        public int Land { get; set; }
        public DateTime Aankomstdatum { get; set; }
        public DateTime Vertrekdatum { get; set; }
        public int? AantalPersonen { get; set; }
        public string AccommodatieNamen { get; set; }
        public decimal? Totaalinclusiefbtw { get; set; }
        public DateTime? Datumtijdlaatstgewijzigd { get; set; }
        public int ID { get; set; }
        public bool Ingechecked { get; set; }
        public int KlantID { get; set; }
        public int? FactuurKlantID { get; set; }
        public int? Klanttype { get; set; }
        public int? Kleur { get; set; }
        public int Volwassen { get; set; }
        public int Jongeren { get; set; }

        public int Kind { get; set; }
        public int Baby { get; set; }
        public int Senior { get; set; }
        public DateTime? Datum { get; set; }
        public string Groep { get; set; }

    }
    public class NewReservationsHandler : IHandleAsync<NewReservationsRequest,List<Reservering>>
    {
        #region FIELDS
        private readonly ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;
        #endregion

        #region CONSTRUCTORS
        public NewReservationsHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            this._logger = LogManager.GetLogger(GetType());
        }
        #endregion

        #region METHODS
        public async Task<List<Reservering>> Handle(NewReservationsRequest message)
        {
            _logger.Info("NewReservationsHandler",message);
            // Only reservations in these statuses are returned; any other status is excluded even
            // if it was changed recently.
            var statussen = new[] { (int)ReserveringStatus.Reservering, (int)ReserveringStatus.Definitief, (int)ReserveringStatus.Wachtlijst, (int)ReserveringStatus.Optie, (int)ReserveringStatus.Fout };
            // now is midnight at the start of today, not the current time, so every date filter
            // below compares against the start of the day.
            DateTime now = DateTime.Now.Date;
            // since is measured back from midnight, not from the current time: with SinceInMinutes
            // = 30 it is 23:30 yesterday, and with 0 it is midnight today.
            DateTime since = now.AddMinutes(-message.SinceInMinutes);
            // This query is never executed on its own; it is embedded in the reservation query as
            // a subquery, so the audit and reservation filters run as one database statement.
            var auditIds = _UnitOfWork.Audit.FindWhere(a => a.ObjectType == (int)BusinessType.Reservering && a.Actie == (int)Garrofen.Business.Interfaces.Models.CrudAction.Update
            && a.Datum > since).Select(a=>a.ObjectID);
            // IncludeOptimizedByPath loads the customer, the accommodation lines and the extra
            // costs of each line in separate queries, avoiding one wide joined result.
            var result = await _UnitOfWork.Reservering.IncludeOptimizedByPath("Klant")
                .IncludeOptimizedByPath("ReserveringRegel.Accommodatie1")
                .IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1")
                .Where(r => r.IsDeleted == null
                    && r.Aankomstdatum >= now
                    && statussen.Contains(r.Status)
                    && r.Datum >= now
                    && r.DatumtijdLaatstGewijzigd >= since
                    && auditIds.Contains(r.ID))
                .OrderByDescending(r => r.ID).ToListAsync();

            return result;
        }

        #endregion
    }


}
