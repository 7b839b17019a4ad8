/*
 * Declares SetMaxStays over a range whose from and until bounds are nullable.
 */
using System;

namespace Garrofen.Business.Interfaces.Helpers;

public interface ISetMaxstays
{ 
    void SetMaxStays(DateTime? from, DateTime? until);
}
