/*
 * Requests List<CbsRapportRegel> lines for From–Until, with a ZonderEigenaren flag and one
 * ObjectOrGroupID that is 0 unless set.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetCbsEnqueteRapportRequest : IRespondWith<List<CbsRapportRegel>>
    {
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        public bool ZonderEigenaren { get; set; }
        public int ObjectOrGroupID { get; set; }
    }
}
