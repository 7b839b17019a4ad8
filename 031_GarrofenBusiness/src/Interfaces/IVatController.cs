/*
 * Returns BtwPercentage entries keyed by int that are valid on an invoice date, or fetches one
 * entry by id.
 */
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces;

public interface IVatController : IDisposable
{
    Dictionary<int, BtwPercentage> ValidPercentages(DateTime invoiceDate);
    BtwPercentage FetchByID(int id);
}
