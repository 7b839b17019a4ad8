/*
 * Returns reservations dated today or later, arriving today or later, that have a logged update
 * since a cutoff. Handle first collects the IDs of updated reservations from the audit records,
 * then loads the matching reservations with their customer and their lines' accommodation and
 * extra costs, highest ID first.
 */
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
    public class NewReservationsHandler : IHandleAsync<NewReservationsRequest,List<Reservering>>
    {
        #region FIELDS
        private readonly ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;
        #endregion

        #region CONSTRUCTORS
        /// <summary>
        /// The unit of work supplies both the Audit and Reservering sets that Handle queries.
        /// </summary>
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
            // Reservations in any status not listed here are left out.
            var statussen = new[] { (int)ReserveringStatus.Reservering, (int)ReserveringStatus.Definitief, (int)ReserveringStatus.Wachtlijst, (int)ReserveringStatus.Optie, (int)ReserveringStatus.Fout };
            DateTime now = DateTime.Now.Date;
            // The cutoff counts back from midnight, not from the current time: with SinceInMinutes
            // = 90, since is 22:30 the previous day.
            DateTime since = now.AddMinutes(-message.SinceInMinutes);
            var auditIds = _UnitOfWork.Audit.FindWhere(a => a.ObjectType == (int)BusinessType.Reservering && a.Actie == (int)Garrofen.Business.Interfaces.Models.CrudAction.Update
            && a.Datum > since).Select(a=>a.ObjectID);
            // A reservation must pass every condition, including having its ID among the audited
            // updates.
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
