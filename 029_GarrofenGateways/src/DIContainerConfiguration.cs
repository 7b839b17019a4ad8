/*
 * Registers the gateway layer's services with a Unity container and picks a lifetime for each.
 * Transient registrations give a new object on every resolve. Container-controlled ones give one
 * shared object per container. Hierarchical ones give one object per container or child container.
 * Channel-manager gateways are registered by name, keyed by the ChannelType value's string, and
 * each factory is registered as a ready-made instance wrapping a lambda that resolves the named
 * registration when called. So a factory can only hand out channels that have a registration here.
 */
using Garrofen.Gateways.Interfaces.Account;
using Garrofen.Gateways.Interfaces.GarrofenServices;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Garrofen.Gateways.Interfaces.StorageBlob;
using Garrofen.Gateways.Interfaces.StorageQueue;
using Garrofen.Gateways.Interfaces.StorageTable;
using Garrofen.Gateways.Interfaces.SendGrid;
using Garrofen.Shared.Interfaces;
using Unity;
using Unity.Lifetime;
using Garrofen.Gateways.Interfaces.ChannelManagers.BookingCom;
using Garrofen.Gateways.Account;
using Garrofen.Gateways.ChannelManagers;
using Garrofen.Gateways.ChannelManagers.BookingCom;
using Garrofen.Gateways.StorageQueue;
using Garrofen.Gateways.StorageTable;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Helpers;
using Garrofen.Gateways.GarrofenServices;
using Garrofen.Gateways.SendGrid;

namespace Garrofen.Gateways
{
	public class DIContainerConfiguration : IConfigureUnity
	{
		public void Configure(IUnityContainer container)
		{
			container.RegisterType<IFacility2Gateway, Facility2Gateway>(new TransientLifetimeManager());
			container.RegisterType<IStorageQueueGatewayProvider, StorageQueueGatewayProvider>(new ContainerControlledLifetimeManager());
			container.RegisterType<IStorageTableGatewayProvider, StorageTableGatewayProvider>(new ContainerControlledLifetimeManager());
			container.RegisterType<IStorageBlobGatewayProvider, StorageBlobGatewayProvider>(new ContainerControlledLifetimeManager());
			container.RegisterType<IStorageCreator, StorageCreator>(new TransientLifetimeManager());

			container.RegisterType<IAccountGateway, AccountGateway>(new HierarchicalLifetimeManager());
			// There is one provider per container, so every transient Facility2Gateway gets its
			// client from the same provider.
			container.RegisterType<IProvideHttpClient, ProvideHttpClient>(new ContainerControlledLifetimeManager());

			// The name must equal ChannelType.ToString() exactly, because the factory lambdas
			// below build their lookup key the same way.
			container.RegisterType<IUpdateAvailabilityGateway, BookingComUpdateAvailabilityGateway>(ChannelType.BookingCom.ToString(), new HierarchicalLifetimeManager());
			container.RegisterType<IUpdateAvailabilityGateway, AirbnbUpdateAvailabilityGateway>(ChannelType.Airbnb.ToString(), new HierarchicalLifetimeManager());
			// The lambda captures this container and resolves on each factory call rather than at
			// registration. Availability has registrations for BookingCom and Airbnb.
			container.RegisterInstance<IUpdateAvailabilityGatewayFactory>(new UpdateAvailabilityGatewayFactory(i => container.Resolve<IUpdateAvailabilityGateway>(i.ToString())));

			container.RegisterType<IUpdateRatesGateway, BookingComUpdateRatesGateway>(ChannelType.BookingCom.ToString(), new HierarchicalLifetimeManager());
			// Only BookingCom has a rates registration, so asking this factory for any other
			// channel finds no named mapping.
			container.RegisterInstance<IUpdateRatesGatewayFactory>(new UpdateRatesGatewayFactory(i => container.Resolve<IUpdateRatesGateway>(i.ToString())));

			container.RegisterType<IReservationsGateway, BookingComReservationsGateway>(ChannelType.BookingCom.ToString(), new HierarchicalLifetimeManager());
			container.RegisterInstance<IReservationsGatewayFactory>(new ReservationsGatewayFactory(i => container.Resolve<IReservationsGateway>(i.ToString())));

			container.RegisterType<IBookingComClientProvider, BookingComClientProvider>(new ContainerControlledLifetimeManager());
			container.RegisterType<IBookingComXmlGateway, BookingComXmlGateway>(new HierarchicalLifetimeManager());

			container.RegisterType<IGarrofenServicesGateway, GarrofenServicesGateway>(new ContainerControlledLifetimeManager());

			container.RegisterType<ISendGridGateway, SendGridGateway>(new HierarchicalLifetimeManager());
		}
	}
}
