/*
 * Parameterless query answered with a list of PrintField; it carries no data.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class GetPrintFields : IRespondWith<List<PrintField>>
    {
        public GetPrintFields()
        {
        }

    }
}
