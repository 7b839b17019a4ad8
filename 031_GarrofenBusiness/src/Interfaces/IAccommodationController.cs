/*
 * Declares a disposable contract for reading accommodation data: lookups by one or many ids, by
 * owner, by reservation group, by date range and by several external code strings, plus
 * reservation group listings. A set of Task-returning methods that each take one string and return
 * no result sits beside the reads. Some reads are offered in both a synchronous and a
 * Task-returning form, but their parameters do not always match.
 */
using Garrofen.Airbnb.Models;
using Garrofen.Data.Models;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces
{
    public interface IAccommodationController : IDisposable
    {
        List<Boekingstabel> GetBoekingTabel(DateTime aankomst, DateTime vertrek, int id);
        List<Accommodatie> GetForEigenaar(int eigenaar, string platformkey = null);
        List<ReserveringGroep> GetAllGroups(bool getOnlineOnly = true, string platformkey = null);
        Task<List<ReserveringGroep>> GetAllGroupsAsync(bool getOnlineOnly = true, string platformkey = null);
        /// <summary>
        /// isObject is a nullable bool here, so callers can pass null, unlike GetByIdAsync below
        /// where it is a plain bool.
        /// </summary>
        Accommodatie GetById(int id, bool? isObject, bool newPricing);
        /// <summary>
        /// This synchronous GetByIds is told apart from the paged overload below only by its
        /// parameter list, so adding an optional parameter to either can make calls ambiguous.
        /// </summary>
        List<Accommodatie> GetByIds(int[] id, bool? isObject, bool newPricing);
        Task<Accommodatie> GetByIdAsync(int id, bool isObject, bool newPricing);
        /// <summary>
        /// Returns the page of accommodations together with an int in one tuple, read as Item1 and
        /// Item2 by callers. pageSize is nullable while page is not, and platformkey defaults to an
        /// empty string, not null as in the other members.
        /// </summary>
        Task<Tuple<List<Accommodatie>, int>> GetByIds(int[] ids, int page, int? pageSize, DateTime? changedSince, bool getAll = false, bool isOnline = true, string platformkey = "", string languageCode = null);
        List<Accommodatie> ReadAll();
        Task<List<Accommodatie>> GetAllAsync(bool loadKenmerken = false, bool loadEigenaren = false);
        List<Tuple<int, string>> GetAccommodations(bool internalName);
        Task AccommodationImagesToStorage(string accountName);
        Task CostImagesToStorage(string accountName);
        Task ArrangementImagesToStorage(string accountName);
        Task RateplanImagesToStorage(string accountName);
        Task SettingsImagesToStorage(string accountName);
        Task GeneralTermsToStorage(string rowKey);
        Task ParkImagesToStorage(string rowKey);
        List<Accommodatie> GetByTorCode(string code);
        List<Accommodatie> GetByAtlCode(string code);
        List<Accommodatie> GetByCubilisId(string code);
        List<Accommodatie> GetByWebhotelierCode(string code);
        List<Accommodatie> GetByGroupId(int id);
        IEnumerable<Accommodatie> GetAvailableAccommodations(DateTime aankomst, DateTime vertrek);
        /// <summary>
        /// Returns plain ids rather than entities, keyed by a platform key string.
        /// </summary>
        int[] GetMasterObjectIds(string platformKey);
    }
}
