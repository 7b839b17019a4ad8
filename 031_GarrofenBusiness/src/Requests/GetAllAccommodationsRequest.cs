/*
 * Request typed to a list of int and string tuples, carrying one InternalName flag that must be
 * given at construction, as there is no parameterless constructor.
 */
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetAllAccommodationsRequest : IRespondWith<List<Tuple<int, string>>>
    {
        public GetAllAccommodationsRequest(bool internalName)
        {
            InternalName = internalName;
        }

        public bool InternalName { get; set; }
        
    }
}
