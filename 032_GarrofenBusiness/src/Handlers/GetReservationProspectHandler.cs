  /*
   * Assembles a priced but unsaved reservation proposal and the choices that go with it: extra
   * costs, departure dates, free units with their pet allowance and rate plans. The injected
   * reservation controller carries the reservation being built. Each Handle call restarts it with
   * Create, fills it through SubmitReservationRequestHandler.BuildReservation, recalculates it and
   * reads the result from Reservering. The remaining data comes from the unit of work, the cost
   * controller, the free-accommodation provider and a dispatched departures request. When the
   * build throws or a unit has no price, NullResult returns a placeholder proposal carrying the
   * reason.
   */
  using Garrofen.Business.Interfaces;
  using Garrofen.Business.Interfaces.Models.Reports;
  using Garrofen.Business.Requests;
  using Garrofen.Business.Helpers;
  using Garrofen.Business.Services;
  using Garrofen.Data.Interfaces;
  using Garrofen.Data.Models;
  using Garrofen.Dto;
  using Garrofen.Messaging.Interfaces;
  using Garrofen.ReserveringsProgramma.Controllers;
  using ServiceStack.Logging;
  using System;
  using System.Collections.Generic;
  using System.Linq;
  using System.Threading.Tasks;
  using Rateplan = Garrofen.Data.Models.Rateplan;
  
  namespace Garrofen.Business.Handlers
  {
      public partial class GetReservationProspectHandler : 
          IHandleAsync<GetReservationProspectRequest, Tuple<Reservering, List<ExtraKosten>, List<DateTime>, List<int>, List<Rateplan>, List<AccommodationWithPetCount>>>,
          IHandle<GetReservationProspectRequest, Tuple<Reservering, List<ExtraKosten>, List<DateTime>, List<int>, List<Rateplan>, List<AccommodationWithPetCount>>>
      {
          /// <summary>
          /// Holds the reservation across the steps of one Handle call. Its state stays on this
          /// instance between calls, which is why Handle starts with Create.
          /// </summary>
          private IReserveringBeheerController _controller;
          private readonly IUnitOfWork _UnitOfWork;
          private ILog _log;
          private readonly ICostsController _CostController;
          private readonly IActionController _actionController;
          private readonly IProvideFreeAccommodation _provideFreeAccommodation;
          private readonly IAccommodationController _accommodationController;
          private readonly ISettingsController _settingsController;
          private readonly ICustomerController _customerController;
          private readonly IDispatcher _dispatcher;
  
          public GetReservationProspectHandler(IUnitOfWork unitOfWork,
              IReserveringBeheerController controller,
              ICostsController costController,
              IActionController actionController,
              IAccommodationController accommodationController,
              IProvideFreeAccommodation provideFreeAccommodation,
              ISettingsController settingsController,
              ICustomerController customerController,
              IDispatcher dispatcher
              )
          {
              _customerController = customerController;
              _settingsController = settingsController;
              _accommodationController = accommodationController;
              _provideFreeAccommodation = provideFreeAccommodation;
              _actionController = actionController;
              _CostController = costController;
              _UnitOfWork = unitOfWork;
              _controller = controller;
              // The logger is named after the runtime type, so a subclass logs under its own name.
              _log = LogManager.GetLogger(GetType());
              _dispatcher = dispatcher;
          }
  
          /// <summary>
          /// Builds the reservation a website guest would book, priced but not saved, with the
          /// extra costs that can be added, the possible departures from the arrival, the units
          /// free for the stay (with the pets they take) and the rate plans of the booked units.
          /// A stay that cannot be booked gives an empty proposal carrying the reason.
          /// </summary>
          public async Task<Tuple<Reservering, List<ExtraKosten>, List<DateTime>, List<int>, List<Rateplan>, List<AccommodationWithPetCount>>> Handle(GetReservationProspectRequest message)
          {
              _log.Info(nameof(GetReservationProspectHandler));
              // Create starts a fresh reservation on the controller. DisableBereken and
              // DisableBerekenRegel are set before the customer change and the build. Only
              // DisableBereken is cleared again, just before Herberekenen.
              _controller.Create();
              _controller.DisableBereken = true;
              _controller.DisableBerekenRegel = true;
              // The customer is applied before the build and only when one is given.
              if (message.Customer != null)
                  _controller.WijzigKlant(message.Customer, true);
              try
              {
                  // Reuses the submit path by copying the prospect fields into a
                  // SubmitReservationRequest. A null PreferenceAccommodation becomes 0, and
                  // Touroperator maps to TouroperatorName. Any exception is turned into a
                  // NullResult carrying its message, so callers get a result rather than an
                  // exception.
                  await SubmitReservationRequestHandler.BuildReservation(_controller, _UnitOfWork, _provideFreeAccommodation, new SubmitReservationRequest
                  {
                      Arrival = message.Arrival, Departure = message.Departure, AccommodationId = message.AccommodationId, GroupId = message.GroupId,
                      Adults = message.Adults, Childs = message.Childs, Youths = message.Youths, Babies = message.Babies, Seniors = message.Seniors, Pets = message.Pets,
                      Costs = message.Costs, CostsWithPrice = message.CostsWithPrice, ExtraCosts = message.ExtraCosts, ArrangementId = message.ArrangementId,
                      ArrangementIds = message.ArrangementIds, RateplanId = message.RateplanId, PreferenceAccommodation = message.PreferenceAccommodation ?? 0,
                      Accomodations = message.Accomodations, TouroperatorName = message.Touroperator
                  });
              }
              catch (Exception e)
              {
                  return NullResult(e.Message);
              }
              // The language is changed only for a positive id, after the build.
              if (message.LanguageId > 0)
                  _controller.WijzigTaal(message.LanguageId);
              _controller.DisableNotify = true;
              _controller.DisableBereken = false;
              _controller.Herberekenen();
              var reservering = _controller.Reservering;
              // Rejects the proposal when a visible unit line is free without a full discount. For
              // example, a line with PrijsInclusief 0 and Korting 100 passes, while PrijsInclusief
              // 0 with Korting 0 returns "No price available". Setting AreEmptyPricesAllowed skips
              // this check.
              if (!message.AreEmptyPricesAllowed && reservering.ReserveringRegel.Any(r => r.Accommodatie.HasValue && r.PrijsInclusief == 0 && r.Korting != 100 && !r.HideOnPrint))
                  return NullResult("No price available");

              // Outstanding costs for the stay are passed as stock to the cost list. Entries with
              // an ID of 0 or less are then dropped.
              var voorraad = await _CostController.GetOutstandingCostsAsync(message.Arrival, message.Departure);
              var kosten = KostenLijstController.GetKostenLijst(reservering, _controller.GetAccommodatiesInReserveringForExtraKosten(), true, _controller.AllCosts(), voorraad)
                  .Where(k => k.ID > 0).ToList();
              // The unit ids of the built lines feed both the departures request and the rate plan
              // lookup.
              var units = reservering.ReserveringRegel.Where(r => r.Accommodatie.HasValue).Select(r => r.Accommodatie.Value).ToList();
              // Babies are not counted as persons. For example, 2 adults, 1 child and 1 baby give
              // Persons = 3.
              var departures = await _dispatcher.DispatchWithResultAsync(new GetPossibleDeparturesRequest
              {
                  From = message.Arrival, ObjectIds = units, Persons = message.Adults + message.Childs + message.Youths + message.Seniors, NumberOfPets = message.Pets
              });
              // Candidates are the requested unit and every unit of the requested group that is
              // online bookable and not deleted. Only those free for the whole stay are kept.
              var group = _UnitOfWork.Accommodatie.FindWhere(a => (a.ID == message.AccommodationId || a.ReserveringGroepID == message.GroupId) && a.OnlineBeschikbaar && a.IsDeleted == null)
                  .Select(a => a.ID).ToList();
              var free = await _provideFreeAccommodation.GetFreeAccommodations(group, message.Arrival, message.Departure);
              // Units that do not allow pets report 0 pets; otherwise AantalHuisdieren is
              // reported.
              var pets = _UnitOfWork.Accommodatie.FindWhere(a => free.Contains(a.ID))
                  .Select(a => new AccommodationWithPetCount { AccommodationId = a.ID, NumberOfPets = a.HuisdierenToegestaan ? a.AantalHuisdieren : 0 }).ToList();
              // Rate plans linked to any booked unit are loaded, skipping deleted plans. After
              // materialising, Distinct removes plans shared by several units.
              var rateplans = _UnitOfWork.RateplanAccommodation.FindWhere(ra => units.Contains(ra.AccommodationID) && ra.Rateplan.IsDeleted == null)
                  .Select(ra => ra.Rateplan).ToList().Distinct().ToList();
              return Tuple.Create(reservering, kosten, departures, free, rateplans, pets);
          }

          /// <summary>
          /// The same proposal for callers that cannot await (GetReservationProspectSynced).
          /// </summary>
          Tuple<Reservering, List<ExtraKosten>, List<DateTime>, List<int>, List<Rateplan>, List<AccommodationWithPetCount>> IHandle<GetReservationProspectRequest, Tuple<Reservering, List<ExtraKosten>, List<DateTime>, List<int>, List<Rateplan>, List<AccommodationWithPetCount>>>.Handle(GetReservationProspectRequest message)
          {
              // Task.Run moves the async work onto the thread pool and blocks the caller until it
              // finishes. GetAwaiter().GetResult rethrows the original exception rather than an
              // AggregateException.
              return Task.Run(() => Handle(message)).GetAwaiter().GetResult();
          }

          /// <summary>
          /// Builds a new Reservering with a single line whose Omschrijving holds the reason. All
          /// five lists are empty, never null.
          /// </summary>
          public Tuple<Reservering, List<ExtraKosten>, List<DateTime>, List<int>, List<Rateplan>, List<AccommodationWithPetCount>> NullResult(string message)
          {
              var reservering = new Reservering();
              var reserveringsRegel = reservering.ReserveringRegel.AddNew();
              reserveringsRegel.Omschrijving = message;
  
              return new Tuple<Reservering, List<ExtraKosten>, List<DateTime>, List<int>, List<Rateplan>, List<AccommodationWithPetCount>>(reservering, new List<ExtraKosten>(), new List<DateTime>(), new List<int>(), new List<Rateplan>(), new List<AccommodationWithPetCount>());
          }

          /// <summary>
          /// Delegates to ArrangementHelper.GetValid with its final flag set to true. Each result
          /// pair is reduced to the ID of its first item plus the matching reservation line.
          /// </summary>
          public async Task<List<ValueTuple<int, ReserveringRegel>>> GetValid(DateTime aankomstdatum, DateTime vertrekdatum, ReserveringRegel[] reserveringRegels, int aantalPersonen, List<CostOutstanding> voorraad)
          {
              var result = await ArrangementHelper.GetValid(aankomstdatum, vertrekdatum, reserveringRegels, aantalPersonen, voorraad, _UnitOfWork, true);
              return result.Select(x => new ValueTuple<int, ReserveringRegel>(x.Item1.ID, x.Item2)).ToList();
          }
  
          /// <summary>
          /// Same reduction as GetValid, using the helper's blocking variant for callers that
          /// cannot await.
          /// </summary>
          public List<ValueTuple<int, ReserveringRegel>> GetValidSynced(DateTime aankomstdatum, DateTime vertrekdatum, ReserveringRegel[] reserveringRegels, int aantalPersonen, List<CostOutstanding> voorraad)
          {
              var result = ArrangementHelper.GetValidSynced(aankomstdatum, vertrekdatum, reserveringRegels, aantalPersonen, voorraad, _UnitOfWork, true);
              return result.Select(x => new ValueTuple<int, ReserveringRegel>(x.Item1.ID, x.Item2)).ToList();
          }
      }
  }
