/*
 * Reads VAT percentages by sending id or invoice date requests through the injected dispatcher.
 * The controller owns that dispatcher and disposes it.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
  public class VatController : BusinessController, IVatController
  {
    private readonly IDispatcher _dispatcher;

    public VatController(IDispatcher dispatcher)
    {
      _dispatcher = dispatcher;
    }

    #region IDisposable members

    public override void Dispose()
    {
      _dispatcher?.Dispose();
    }

    #endregion

    #region IVatController members

    public BtwPercentage FetchByID(int id)
    {
      // The id is copied into a GetVatById request; the dispatcher's handler decides what an
      // unknown id yields.
      return _dispatcher.DispatchWithResult<BtwPercentage>(new GetVatById {Id = id});
    }

    /// <summary>
    /// Returns the percentages the dispatcher reports as valid on the invoice date, keyed by
    /// integer.
    /// </summary>
    public Dictionary<int, BtwPercentage> ValidPercentages(DateTime invoiceDate)
    {
      return _dispatcher.DispatchWithResult<Dictionary<int, BtwPercentage>>(new GetValidVatPercentages
      {
        InvoiceDate = invoiceDate
      });
    }

    #endregion
  }
}
