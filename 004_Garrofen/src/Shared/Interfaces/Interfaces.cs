/*
 * Contracts for registering types in a Unity container and for reading the current time.
 */
using System;
using Unity;

namespace Garrofen.Shared.Interfaces
{
    public interface IConfigureUnity
    {
        void Configure(IUnityContainer container);
    }
    
    public interface IProvideCurrentTime
    {
        DateTime UtcNow { get; }
        DateTime Now { get; }
    }
}
