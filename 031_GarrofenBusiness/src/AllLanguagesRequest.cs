/*
 * Empty request answered with a list of Taal; it has no filter fields.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Business
{
    public class AllLanguagesRequest : IRespondWith<List<Taal>>
    {
    }
}
