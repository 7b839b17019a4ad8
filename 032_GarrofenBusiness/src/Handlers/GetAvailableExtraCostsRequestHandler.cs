/*
 * Lists the extra costs that can be added to a reservation sent in as a request model. The
 * reservation is loaded into the shared reservation controller, which then supplies its
 * accommodations and the full cost list. Stock still outstanding over the reservation's period is
 * fetched, and KostenLijstController combines all of this into the list of extra costs.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;

namespace Garrofen.Business.Handlers;

public class GetAvailableExtraCostsRequestHandler :
    IHandleAsync<GetAvailableExtraCostsRequest, IEnumerable<ExtraKosten>>
{
    private readonly IReserveringBeheerController _reserveringBeheerController;
    private readonly ICostsController _costController;

    public GetAvailableExtraCostsRequestHandler(
        IReserveringBeheerController reserveringBeheerController,
        ICostsController costController)
    {
        this._reserveringBeheerController = reserveringBeheerController;
        this._costController = costController;
    }

    public async Task<IEnumerable<ExtraKosten>> Handle(GetAvailableExtraCostsRequest message)
    {
        // Nothing is awaited before GetVoorraad, so the controller work until then runs
        // synchronously.
        await Task.CompletedTask;

        var reservering = message.Reservation.ToReservering();

        // SetReservering must come before the two controller reads, which work on the reservation
        // set here.
        this._reserveringBeheerController.SetReservering(reservering);
        var accommodations = this._reserveringBeheerController.GetAccommodatiesInReserveringForExtraKosten();
        var allExtraCosts = this._reserveringBeheerController.AllCosts();
        var voorraad = await GetVoorraad(message);

        var returnValues = KostenLijstController.GetKostenLijst(reservering, accommodations, message.OnlyEnabledForAccommodations, allExtraCosts, voorraad);

        // Only entries with a positive ID are returned.
        return returnValues.Where(x => x.ID > 0);
    }

    private Task<List<CostOutstanding>> GetVoorraad(GetAvailableExtraCostsRequest message)
    {
        // The stock period runs from the earliest line start to the latest line end; a missing
        // From counts as MaxValue and a missing Until as MinValue, so they never decide the range.
        var startCheck = message.Reservation.Lines.Any() ? message.Reservation.Lines.Min(x => x.From.GetValueOrDefault(DateTime.MaxValue)) : DateTime.MaxValue;
        var endCheck = message.Reservation.Lines.Any() ? message.Reservation.Lines.Max(x => x.Until.GetValueOrDefault(DateTime.MinValue)) : DateTime.MinValue;

        // Arrival and departure widen the range: lines on days 3 to 7 with arrival on day 2 and
        // departure on day 7 give days 2 to 7, and with no lines the range is exactly arrival to
        // departure.
        if (message.Reservation.Arrival < startCheck)
            startCheck = message.Reservation.Arrival;

        if (message.Reservation.Departure > endCheck)
            endCheck = message.Reservation.Departure;

        return _costController.GetOutstandingCostsAsync(startCheck, endCheck);
    }
}
