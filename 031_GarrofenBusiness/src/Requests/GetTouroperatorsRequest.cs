/*
 * Parameterless query answered with a list of Touroperator; it carries no fields.
 */
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetTouroperatorsRequest : IRespondWith<List<Touroperator>>
    {
        public GetTouroperatorsRequest()
        {
        }
    }
}
