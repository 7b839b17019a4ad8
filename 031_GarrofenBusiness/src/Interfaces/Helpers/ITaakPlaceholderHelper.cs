/*
 * Maps TaakLijstItem entries to TaakPlaceholder objects, a whole list at once or one item at a
 * time; implementations are disposable.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;

namespace Garrofen.Business.Interfaces.Helpers;

public interface ITaakPlaceholderHelper : IDisposable
{
    List<TaakPlaceholder> GetTaakPlaceholders(List<TaakLijstItem> takenLijst);

    TaakPlaceholder GetTaakPlaceholder(TaakLijstItem taak);
}
