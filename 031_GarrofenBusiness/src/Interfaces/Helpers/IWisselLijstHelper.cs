/*
 * Builds a WisselLijst from Reservering records from a vanaf date, in one overload also up to an
 * until date, with an alleAccomodaties flag.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Helpers;

public interface IWisselLijstHelper
{
    WisselLijst CreateWisselLijst(List<Reservering> reserveringen, DateTime vanaf, DateTime until, bool alleAccomodaties);
    WisselLijst CreateWisselLijst(List<Reservering> reserveringen, DateTime vanaf, bool alleAccomodaties);
}
