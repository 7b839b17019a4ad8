/*
 * Registers the dispatcher and its deliverer as transient, so each IDispatcher resolve builds a
 * new Dispatcher with its own new deliverer, which that dispatcher later disposes.
 */
using Garrofen.Infrastructure.Messaging;
using Garrofen.Messaging.Interfaces;
using Garrofen.Shared.Interfaces;
using Unity;
using Unity.Lifetime;

namespace Garrofen.Messaging
{
	public class DIContainerConfiguration : IConfigureUnity
	{
		public void Configure(IUnityContainer container)
		{
            container.RegisterType<IDeliverMessageToHandler, DeliverMessageToHandler>(new TransientLifetimeManager());
            container.RegisterType<IDispatcher, Dispatcher>(new TransientLifetimeManager());
        }
	}
}
