/*
 * Writes audit records through the unit of work. The three public methods build the record the
 * same way and differ only in committing. One commits asynchronously and one commits synchronously
 * via CommitWithoutDateTime. The third does not commit, so the caller can save the audit in the
 * same commit as its own changes. The private builder compresses the before and after snapshots
 * and records which time zone the timestamp belongs to.
 */
using System;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using CompressString;

namespace Garrofen.Business.Helpers
{    
    public class AuditHelper : IAuditHelper
    {
        private readonly IUnitOfWork unitOfWork;
        private readonly ISettingsController settingsController;

        public AuditHelper(IUnitOfWork unitOfWork, ISettingsController settingsController)
        {
            this.unitOfWork = unitOfWork;
            this.settingsController = settingsController;
        }

        /// <summary>
        /// Defaults: user 1 and the current UTC time when no date is passed.
        /// </summary>
        public async Task AddAuditRecordAsync(CrudAction action, BusinessType type, string objectBefore, string objectAfter, int id, string info = "", DateTime? date = null, TimeZoneInfo timeZone = null, int userId = 1)
        {
            AddAuditToUnitOfWork(action, type, objectBefore, objectAfter, id, info, date, timeZone, userId);
            await unitOfWork.CommitAsync();
        }

        public void AddAuditRecord(CrudAction action, BusinessType type, string objectBefore, string objectAfter, int id, string info = "", DateTime? date = null, TimeZoneInfo timeZone = null, int userId = 1)
        {
            AddAuditToUnitOfWork(action, type, objectBefore, objectAfter, id, info, date, timeZone, userId);

            // We executeren de unitOfWork.CommitWithoutDateTime(), omdat we alle datum gerelateerde aanpassing al in de SaveChanges hebben gezet.
            unitOfWork.CommitWithoutDateTime();
        }

        /// <summary>
        /// The record stays pending in the unit of work until the caller commits.
        /// </summary>
        public void AddAuditRecordWithoutCommit(CrudAction action, BusinessType type, string objectBefore, string objectAfter, int id, string info = "", DateTime? date = null, TimeZoneInfo timeZone = null, int userId = 1)
        {
            AddAuditToUnitOfWork(action, type, objectBefore, objectAfter, id, info, date, timeZone, userId);
        }

        /* Deze methode is alleen voor intern gebruik!
        */
        private
            void
            AddAuditToUnitOfWork(CrudAction action, BusinessType type, string objectBefore, string objectAfter, int id, string info, DateTime? date, TimeZoneInfo timeZone, int userId)
        {
            // Action and object type are stored as the enums' integer values, so those numeric
            // values must stay stable for existing rows to keep their meaning.
            var audit = new Audit
            {
                Actie = (int)action,
                Datum = date ?? DateTime.UtcNow,
                Gebruiker = userId,
                ObjectType = (int)type,
                ObjectVoor = StringCompressor.CompressString(objectBefore),
                ObjectNa = StringCompressor.CompressString(objectAfter),
                ObjectID = id,
                Info = info,
                TimeZone = GetTimeZoneId(timeZone, date)
            };

            unitOfWork.Audit.Add(audit);
        }

        /// <summary>
        /// Chooses the zone stored with Datum. An explicit zone wins. With no date, Datum was set
        /// from DateTime.UtcNow, so the UTC id is stored. A date given without a zone is treated as
        /// local to the configured online setting, and a fixed Windows zone id is used when that
        /// setting is null. Only that last case reads the settings.
        /// </summary>
        private string GetTimeZoneId(TimeZoneInfo timeZone, DateTime? date)
        {
            if (timeZone != null)
            {
                return timeZone.Id;
            }
            else if (date == null)
            {
                return TimeZoneInfo.Utc.Id;
            }

            return settingsController.GetSettingsOnline().TijdZone ?? "W. Europe Standard Time";
        }
    }
}
