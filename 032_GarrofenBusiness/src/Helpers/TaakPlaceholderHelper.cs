/*
 * Maps task-list items to report placeholders, one per item in the same order, each carrying a new
 * empty reservation placeholder.
 */
namespace Garrofen.Business.Helpers;

using System.Collections.Generic;
using System.Linq;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;

public class TaakPlaceholderHelper : ITaakPlaceholderHelper
{
    /// <summary>
    /// Nothing is held, so there is nothing to release.
    /// </summary>
    public void Dispose()
    {

    }

    public TaakPlaceholder GetTaakPlaceholder(TaakLijstItem taak)
    {
        // DoelObject falls back to Doel when it is null, empty or whitespace.
        return new TaakPlaceholder
        {
            Reservation = new ReserveringPlaceholder(),
            Taak = taak.TaakDefinitieNaam,
            Uitvoerdatum = taak.Uitvoerdatum,
            Resultaat = taak.Resultaat,
            Doel = taak.Doel,
            DoelObject = string.IsNullOrWhiteSpace(taak.DoelObject) ? taak.Doel : taak.DoelObject
        };
    }

    public List<TaakPlaceholder> GetTaakPlaceholders(List<TaakLijstItem> takenLijst)
    {
        return takenLijst.Select(GetTaakPlaceholder).ToList();
    }
}
