/*
 * Returns an ArrangementPlaceHolder built from a base placeholder and an Arrangement; it takes an
 * int taal value, where the Actie and Accommodatie helpers take land.
 */
using System;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Helpers;

public interface IArrangementPlaceHolderHelper : IDisposable
{
    ArrangementPlaceHolder LoadArrangement(ArrangementPlaceHolder baseArrangementPlaceHolder,
        Arrangement arrangementToApply, int taal);
}
