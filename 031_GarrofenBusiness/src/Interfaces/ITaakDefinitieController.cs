/*
 * Returns TaakDefinitie records as a list through GetAllTaakDefinities; disposable.
 */
using Garrofen.Data.Models;
using System;
using System.Collections.Generic;

namespace Garrofen.Business.Interfaces
{
    public interface ITaakDefinitieController : IDisposable
    {
        List<TaakDefinitie> GetAllTaakDefinities();
    }
}
