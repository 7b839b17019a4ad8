/*
 * Gets the SchoonmaakStatus of one AccommodatiePlaceholder and builds a Schoonmaaklijst from
 * reservations between from and until with an opvertrek flag; implementations are disposable.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;

namespace Garrofen.Business.Interfaces.Helpers;

public interface ISchoonmaakLijstHelper : IDisposable
{
    SchoonmaakStatus GetSchoonMaakStatus(AccommodatiePlaceholder acco);
    Schoonmaaklijst CreateSchoonmaaklijst(List<ReserveringPlaceholder> reserveringen, bool opvertrek, DateTime from, DateTime until);
}
