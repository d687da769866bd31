// Stands in for Microsoft.Practices.Unity (Unity 4): the generic Resolve its callers use, handed on to the Unity 5 container.
using Unity;

namespace Microsoft.Practices.Unity
{
    public static class UnityContainerExtensions
    {
        public static T Resolve<T>(this IUnityContainer container) => (T)container.Resolve(typeof(T), null);
    }
}
