/*
 * Builds ReserveringPlaceholder lists from reservation ids, either blocking or async, with the
 * same flags in both forms.
 */
using System;
using System.Net.Http;
using Garrofen.Business.Interfaces.Models.Reports;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces.Helpers;

public interface ICreateReserveringPlaceholders : IDisposable
{
    /// <summary>
    /// By default onlyOptionalCosts, checkParent and forInvoice are off, and includeBronReservering
    /// and checkHideOnPrint are on.
    /// </summary>
    List<ReserveringPlaceholder> CreatePlaceholdersByIds(List<int> ids, bool onlyOptionalCosts = false,
        bool includeBronReservering = true, bool checkHideOnPrint = true, bool checkParent = false, bool forInvoice = false);

    Task<List<ReserveringPlaceholder>> CreatePlaceholdersByIdsAsync(List<int> ids, bool onlyOptionalCosts = false,
        bool includeBronReservering = true, bool checkHideOnPrint = true, bool checkParent = false, bool forInvoice = false);
}
