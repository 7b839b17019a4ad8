/*
 * Returns a KostenPlaceholder built from ExtraKosten; here land is a long rather than an int.
 */
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Helpers;

public interface IKostenPlaceholderHelper
{
    KostenPlaceholder LoadKosten(KostenPlaceholder baseKosten,
        ExtraKosten kostenToApply, long land);
}
