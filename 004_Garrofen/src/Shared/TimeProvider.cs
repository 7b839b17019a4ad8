/*
 * Gives the system clock's UTC and local time, reachable only through IProvideCurrentTime.
 */
using System;
using Garrofen.Shared.Interfaces;

namespace Garrofen.Shared
{
    public class TimeProvider : IProvideCurrentTime
    {
        DateTime IProvideCurrentTime.UtcNow => DateTime.UtcNow;

        DateTime IProvideCurrentTime.Now => DateTime.Now;
    }
}
