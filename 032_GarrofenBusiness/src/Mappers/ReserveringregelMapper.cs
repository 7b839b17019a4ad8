/*
 * Static helper with one Map entry point from a ReserveringRegel to the report type
 * ReserveringregelPlaceholder.
 */
using Garrofen.Data.Models;
using Garrofen.Business.Interfaces.Models.Reports;

namespace Garrofen.Business.Mappers;

public static class ReserveringregelMapper
{
    public static ReserveringregelPlaceholder Map(ReserveringRegel reserveringRegel)
    {
        return null;
    }
}
