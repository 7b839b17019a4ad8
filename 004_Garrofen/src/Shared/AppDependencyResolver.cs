using System;
using Microsoft.Extensions.DependencyInjection;

namespace Garrofen.Shared
{
    /// <summary>
    /// Dependency Injection resolver based on Microsoft.Extensions.DependencyInjection.
    /// The resolver must be initialized once during application startup.
    /// </summary>
    public class AppDependencyResolver
    {
        private readonly IServiceProvider _serviceProvider;
        private static AppDependencyResolver _resolver;

        /// <summary>
        /// Returns the resolver singleton.
        /// </summary>
        public static AppDependencyResolver Current
        {
            get
            {
                if (_resolver == null)
                {
                    // Reading Current before Init throws; nothing is created on demand.
                    throw new Exception("AppDependencyResolver not initialized. You should initialize it during startup.");
                }

                return _resolver;
            }
        }

        /// <summary>
        /// Bootstrap method to initialize the resolver. 
        /// </summary>
        public static void Init(IServiceProvider services)
        {
            _resolver = new AppDependencyResolver(services);
        }

        /// <summary>
        /// Returns null for a type that is not registered, as IServiceProvider does; the generic
        /// form returns default.
        /// </summary>
        public object GetService(Type serviceType)
        {
            return _serviceProvider.GetService(serviceType);
        }

        public T GetService<T>()
        {
            return _serviceProvider.GetService<T>();
        }

        private AppDependencyResolver(IServiceProvider serviceProvider)
        {
            _serviceProvider = serviceProvider;
        }
    }
}
