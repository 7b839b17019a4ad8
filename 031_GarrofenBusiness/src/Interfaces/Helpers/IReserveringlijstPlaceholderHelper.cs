/*
 * Builds a ReserveringlijstPlaceholder from a base placeholder and a list of
 * ReserveringPlaceholder items; implementations are IDisposable, so callers dispose them when
 * done.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;

namespace Garrofen.Business.Interfaces.Helpers;

public interface IReserveringlijstPlaceholderHelper : IDisposable
{
    ReserveringlijstPlaceholder LoadReserveringlijstPlaceholder(ReserveringlijstPlaceholder baseReserveringlijstPlaceholder, List<ReserveringPlaceholder> reserveringen);
}
