/*
 * Builds a WisselLijst report by loading non-deleted reservations, joined to their reservation
 * lines, whose dates hit a requested window, and handing them to the injected helper that shapes
 * the report. The request picks the statuses: with InclusiefReserveringen, status 0 is also
 * included. VanTot chooses one range query over From..Until. Otherwise two single-day queries
 * gather departures and then arrivals on From. All date checks compare calendar dates only, with
 * times cut off.
 */
using System.Linq;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Messaging.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using System;
using System.Collections.Generic;
using System.Data.Entity;

namespace Garrofen.Business.Handlers;
public class GetWisselLijstRequestHandler : IHandle<GetWisselLijstRequest, WisselLijst>
{
    private readonly IUnitOfWork _unitOfWork;
    private readonly IWisselLijstHelper _wisselLijstHelper;

    public GetWisselLijstRequestHandler(IUnitOfWork unitOfWork, IWisselLijstHelper wisselLijstHelper)
    {
        _wisselLijstHelper = wisselLijstHelper;
        _unitOfWork = unitOfWork;
    }

    /// <summary>
    /// Implemented explicitly, so Handle can only be called through the IHandle interface.
    /// </summary>
    WisselLijst IHandle<GetWisselLijstRequest, WisselLijst>.Handle(GetWisselLijstRequest message)
    {
        int[] statussen;
        // Status 0 is added only when the flag is exactly true; any other value keeps the list at
        // 1, 2 and 16.
        if (message.InclusiefReserveringen == true)
        {
            statussen = new[] { 0, 1, 2, 16 };
        }
        else
        {
            statussen = new[] { 1, 2, 16 };
        }

        //Voor accommodaties die vanaf deze dag Boeken. 
        var wisselQuery = new List<Reservering>();

        if (message.VanTot == true)
        {
            // A reservation matches when its arrival or departure, or an accommodation line's cost
            // start or cost end, falls in From..Until. Because each joined line yields its
            // reservation again, one reservation can appear several times in the list.
            wisselQuery.AddRange((from r in _unitOfWork.Reservering.AsNoTracking()
                                  join rr in _unitOfWork.ReserveringRegel.AsNoTracking() on r.ID equals rr.Reservering
                                  where
                                  ((DbFunctions.TruncateTime(r.Aankomstdatum) >= message.From.Date && DbFunctions.TruncateTime(r.Aankomstdatum) <= message.Until.Date) || (DbFunctions.TruncateTime(r.Vertrekdatum) >= message.From.Date && DbFunctions.TruncateTime(r.Vertrekdatum) <= message.Until.Date) || (rr.RegelSoort == RegelSoort.Accommodatie && ((DbFunctions.TruncateTime(rr.KostenVanaf) >= message.From.Date && DbFunctions.TruncateTime(rr.KostenVanaf) <= message.Until.Date) || (DbFunctions.TruncateTime(rr.KostenTotEnMet) >= message.From.Date && DbFunctions.TruncateTime(rr.KostenTotEnMet) <= message.Until.Date)))
                                  )
                                  && statussen.Contains(r.Status)
                                  && r.IsDeleted == null
                                  select r).ToList());
            // The range overload receives both From and Until.
            return _wisselLijstHelper.CreateWisselLijst(wisselQuery, message.From, message.Until, message.AlleAccommodaties);
        }
        else
        {
            //Voor alle accommodaties dat ze vertrekken en aankomen op de dag.
            wisselQuery.AddRange((from r in _unitOfWork.Reservering.AsNoTracking()
                                  join rr in _unitOfWork.ReserveringRegel.AsNoTracking() on r.ID equals rr.Reservering
                                  where
                                  ((DbFunctions.TruncateTime(r.Vertrekdatum) >= message.From.Date && DbFunctions.TruncateTime(r.Vertrekdatum) <= message.From.Date) || (rr.RegelSoort == RegelSoort.Accommodatie && (DbFunctions.TruncateTime(rr.KostenTotEnMet) >= message.From.Date && DbFunctions.TruncateTime(rr.KostenTotEnMet) <= message.From.Date)))
                                  && statussen.Contains(r.Status)
                                  && r.IsDeleted == null
                                  select r).ToList());

            // Appends reservations arriving on From; the paired >= and <= on the same date act as
            // an equality test. A reservation matching both queries is added twice.
            wisselQuery.AddRange((from r in _unitOfWork.Reservering.AsNoTracking()
                                  join rr in _unitOfWork.ReserveringRegel.AsNoTracking() on r.ID equals rr.Reservering
                                  where
                                  ((DbFunctions.TruncateTime(r.Aankomstdatum) >= message.From.Date && DbFunctions.TruncateTime(r.Aankomstdatum) <= message.From.Date) || (rr.RegelSoort == RegelSoort.Accommodatie && (DbFunctions.TruncateTime(rr.KostenVanaf) >= message.From.Date && DbFunctions.TruncateTime(rr.KostenVanaf) <= message.From.Date)))
                                  && statussen.Contains(r.Status)
                                  && r.IsDeleted == null
                                  select r).ToList());

            // Only From is passed, selecting the single-day overload.
            return _wisselLijstHelper.CreateWisselLijst(wisselQuery, message.From, message.AlleAccommodaties);
        }
    }
}
