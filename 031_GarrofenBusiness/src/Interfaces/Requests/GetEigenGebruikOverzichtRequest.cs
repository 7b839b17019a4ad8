/*
 * Requests List<EigenGebruikGroep> for From–Until, filtered by a ReserveringStatus list.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetEigenGebruikOverzichtRequest : IRespondWith<List<EigenGebruikGroep>>
    {
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        /// <summary>
        /// Statussen has no initializer and is null until assigned.
        /// </summary>
        public List<ReserveringStatus> Statussen { get; set; }
    }
}
