/*
 * Registers the data layer's units of work with a Unity container, one instance per container
 * scope, after turning on sub-path support for Z.EntityFramework.Plus optimized includes.
 */
using Garrofen.Data.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Shared.Interfaces;
using Unity;
using Unity.Injection;
using Unity.Lifetime;
using Z.EntityFramework.Plus;

namespace Garrofen.Data
{
    public class DIContainerConfiguration : IConfigureUnity
    {
        public void Configure(IUnityContainer container)
        {
            QueryIncludeOptimizedManager.AllowIncludeSubPath = true;

            container.RegisterType<IUnitOfWork, UnitOfWork>(new HierarchicalLifetimeManager(),
                new InjectionConstructor(typeof(IHaveConnectionString)));
            // Same instance as IUnitOfWork within a container, so a committer saves what the
            // handlers changed.
            container.RegisterFactory<IUnitOfWorkCore>(c => (UnitOfWork)c.Resolve<IUnitOfWork>());
            container.RegisterFactory<ICommitUnitOfWork>(c => (UnitOfWork)c.Resolve<IUnitOfWork>());

            // The interface-typed constructor is named because ServicesUnitOfWork also has a
            // string constructor that Unity could otherwise pick.
            container.RegisterType<IServicesUnitOfWork, ServicesUnitOfWork>(new HierarchicalLifetimeManager(),
                new InjectionConstructor(typeof(IHaveServicesConnectionString)));
        }
    }
}
