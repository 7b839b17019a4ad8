/*
 * Writes audit records of a CrudAction on a BusinessType object, with before and after snapshots
 * passed as strings, in blocking, async and WithoutCommit forms.
 */
using System;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Data;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Helpers;

public interface IAuditHelper
{
    /// <summary>
    /// All three methods share the same defaults: empty info, no date, no time zone and userId 1,
    /// so a caller that omits userId records user 1.
    /// </summary>
    void AddAuditRecord(CrudAction action, BusinessType type, string objectBefore, string objectAfter, int id,
        string info = "", DateTime? date = null, TimeZoneInfo timeZone = null, int userId = 1);

    Task AddAuditRecordAsync(CrudAction action, BusinessType type, string objectBefore, string objectAfter,
        int id, string info = "", DateTime? date = null, TimeZoneInfo timeZone = null, int userId = 1);

    void AddAuditRecordWithoutCommit(CrudAction action, BusinessType type, string objectBefore,
        string objectAfter, int id, string info = "", DateTime? date = null, TimeZoneInfo timeZone = null,
        int userId = 1);

}
