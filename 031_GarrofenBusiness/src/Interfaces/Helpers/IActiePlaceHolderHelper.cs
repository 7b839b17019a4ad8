/*
 * Returns an ActiePlaceHolder loaded from a base placeholder and an Actie for an int land value;
 * disposable.
 */
using System;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Helpers;

public interface IActiePlaceHolderHelper : IDisposable
{
    ActiePlaceHolder LoadActie(ActiePlaceHolder baseActiePlaceHolder, Actie actieToApply, int land);
}
