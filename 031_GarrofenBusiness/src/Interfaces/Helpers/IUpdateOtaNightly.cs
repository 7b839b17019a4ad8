/*
 * Declares UpdateNightly, which takes an initial delay and asynchronously returns a TimeSpan;
 * disposable.
 */
using System;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces.Helpers;

public interface IUpdateOtaNightly : IDisposable
{
    Task<TimeSpan> UpdateNightly(TimeSpan initialDelay);
}
