/*
 * Exposes one static, settable Unity container shared process-wide.
 */
using Unity;

namespace Garrofen.Shared
{
    public class Container
    {
        public static IUnityContainer RootContainer { get; set; }
    }
}
