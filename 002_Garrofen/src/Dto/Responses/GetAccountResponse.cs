/*
 * Plain account summary without DataContract attributes, so serializers fall back to its public
 * properties, including the feature flag and module name sequences.
 */
using Garrofen.Shared;
using System;
using System.Collections.Generic;

namespace Garrofen.Dto.Responses
{
    public class GetAccountResponse
    {
        public int Id { get; set; }
        public string Name { get; set; }
        public string MainUsername { get; set; }
        public int NumberOfAccommodations { get; set; }
        /// <summary>
        /// Nullable, so an account may carry no end date at all.
        /// </summary>
        public DateTime? ValidUntil { get; set; }
        public string OnlineAccountName { get; set; }

        public IEnumerable<string> FeatureFlags { get; set; }
        public IEnumerable<string> Modules { get; set; }
    }
}
