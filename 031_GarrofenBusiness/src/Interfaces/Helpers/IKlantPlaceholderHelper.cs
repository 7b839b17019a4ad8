/*
 * Returns a KlantPlaceholder loaded from a base placeholder and a Klant, using a rich-edit
 * document helper; disposable.
 */
using System;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Helpers;

public interface IKlantPlaceholderHelper : IDisposable
{
    KlantPlaceholder LoadKlant(KlantPlaceholder basePlaceholder,
        Klant klantToApply, IRichEditDocumentServerHelper helper);
}
