/*
 * Keeps one process-wide Unity container, created once by the static constructor, and types must
 * be registered through it before Resolve asks for them.
 */
using Unity;

namespace Rallavik.Online.Infrastructure
{
    public static class TypeContainer
    {
        private static readonly IUnityContainer Container;

        static TypeContainer()
        {
            Container = new UnityContainer();
        }

        public static T Resolve<T>()
        {
            return Container.Resolve<T>();
        }
      

        public static void RegisterType<TIn, TOut>() where TOut : TIn
        {
            Container.RegisterType<TIn, TOut>();
        }

        public static void RegisterSingletonType<TIn, TOut>() where TOut : TIn
        {
            // ContainerControlledLifetimeManager makes every Resolve return the same instance.
            Container.RegisterType<TIn, TOut>(new Unity.Lifetime.ContainerControlledLifetimeManager());
        }

    }
}
