/*
 * Request typed to a List of FindReservationResult, carrying a query string with flags for whether
 * it is a number and whether it concerns a cash account.
 */
using Garrofen.Business.Interfaces.Models;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class FindReservationRequest : IRespondWith<List<FindReservationResult>>
    {
        public FindReservationRequest(string query, bool isNumber, bool isCashAccount)
        {
            Query = query;
            IsNumber = isNumber;
            IsCashAccount = isCashAccount;
        }

        /// <summary>
        /// Unlike the two flags, Query has a setter, so it can be changed after construction.
        /// </summary>
        public string Query { get; set; }
        public bool IsNumber { get; }
        public bool IsCashAccount { get; }
    }
}
