/*
 * Declares a disposable contract for reading Actie records by id or by stay dates, with separate
 * members for actions and discounts, each discount read in a synchronous and an async form.
 */
using Garrofen.Data.Models;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces
{
    public interface IActionController: IDisposable
    {
        Actie GetById(int id);
        /// <summary>
        /// Takes the stay dates, a reference date, guest counts per age group and a touroperator
        /// string; all dates and counts are required here.
        /// </summary>
        List<Actie> GetCurrentActionWithoutCoupon(int accommodationId, DateTime arrival, DateTime departure, DateTime date, int numberOfBabies, int numberOfChilds, int numberOfSeniors, string touroperator);
        List<Actie> GetCurrentActions(DateTime? arrival, DateTime? departure, DateTime? date, DateTime? changedSince, string platformKey);
        /// <summary>
        /// The async form adds a touroperator parameter that the synchronous GetCurrentActions
        /// lacks, so the two cannot be swapped one for one.
        /// </summary>
        Task<List<Actie>> GetCurrentActionsAsync(DateTime? arrival, DateTime? departure, DateTime? date, DateTime? changedSince, string platformKey, string touroperator);
        List<Actie> GetCurrentDiscounts(DateTime? arrival, DateTime? departure, DateTime date);
        Task<List<Actie>> GetCurrentDiscountsAsync(DateTime? arrival, DateTime? departure, DateTime date);
    }
}
