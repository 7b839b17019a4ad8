/*
 * Retrieves promotional actions and discounts by dispatching request objects through the injected
 * dispatcher. Actions and discounts share the GetCurrentActions request and differ in the
 * ActionType the methods set: Action or Discount. Lookups take optional arrival, departure and
 * reference dates. Some also take a change cutoff, a platform key and a tour operator. The
 * dispatcher is the only state and is disposed with the controller.
 */
using Garrofen.Data.Models;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class ActionController : BusinessController, IActionController
    {
        private readonly IDispatcher _dispatcher;

        public ActionController(IDispatcher dispatcher) => _dispatcher = dispatcher;

        /// <summary>
        /// Builds one request from the stay dates, the reference date and the guest counts.
        /// numberOfChilds maps to NumberOfChildren, and the tour operator string is passed as is.
        /// </summary>
        public List<Actie> GetCurrentActionWithoutCoupon(int accommodationId, DateTime arrival, DateTime departure, DateTime date, int numberOfBabies, int numberOfChilds
            , int numberOfSeniors, string touroperator) => _dispatcher.DispatchWithResult(new GetCurrentActionWithoutCoupon
        {
            AccommodationId = accommodationId,
            Arrival = arrival,
            Departure = departure,
            Date = date,
            NumberOfBabies = numberOfBabies,
            NumberOfChildren = numberOfChilds,
            NumberOfSeniors = numberOfSeniors,
            Touroperator = touroperator
        });

        /// <summary>
        /// Unlike the synchronous GetCurrentActions below, this method sets Touroperator. The
        /// synchronous version leaves it at the request's default, so the same other arguments
        /// produce different requests.
        /// </summary>
        public Task<List<Actie>> GetCurrentActionsAsync(DateTime? arrival, DateTime? departure, DateTime? date, DateTime? changedSince, string platformKey, string touroperator)
            => _dispatcher.DispatchWithResultAsync(new GetCurrentActions
            {
                ActionType = ActionType.Action,
                Date = date,
                Arrival = arrival,
                Departure = departure,
                ChangedSince = changedSince,
                Platformkey = platformKey,
                Touroperator = touroperator
            });

        public List<Actie> GetCurrentActions(DateTime? arrival, DateTime? departure, DateTime? date, DateTime? changedSince, string platformKey) => _dispatcher.DispatchWithResult(new GetCurrentActions
        {
            ActionType = ActionType.Action,
            Date = date,
            Arrival = arrival,
            Departure = departure,
            ChangedSince = changedSince,
            Platformkey = platformKey
        });

        public Actie GetById(int id) => _dispatcher.DispatchWithResult(new GetActionRequest
        {
            Id = id
        });

        /// <summary>
        /// Discount lookups require a date. They set no ChangedSince, platform key or tour
        /// operator, leaving those at the request's defaults.
        /// </summary>
        public List<Actie> GetCurrentDiscounts(DateTime? arrival, DateTime? departure, DateTime date) => _dispatcher.DispatchWithResult(new GetCurrentActions
        {
            ActionType = ActionType.Discount,
            Date = date,
            Arrival = arrival,
            Departure = departure
        });

        public Task<List<Actie>> GetCurrentDiscountsAsync(DateTime? arrival, DateTime? departure, DateTime date) => _dispatcher.DispatchWithResultAsync(new GetCurrentActions
        {
            ActionType = ActionType.Discount,
            Date = date,
            Arrival = arrival,
            Departure = departure
        });

        /// <summary>
        /// Disposing the controller also disposes the dispatcher it was given.
        /// </summary>
        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }
    }
}
