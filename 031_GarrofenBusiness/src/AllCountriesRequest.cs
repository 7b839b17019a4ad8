/*
 * Empty request whose only content is its response type, a list of Land.
 */
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class AllCountriesRequest : IRespondWith<List<Land>>
    {
    }
}
