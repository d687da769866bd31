// Stands in for Prism.Ioc (Prism 7): container abstractions, here handed on to a Unity 5 container.
using System;
using Unity;
using Unity.Injection;
using Unity.Lifetime;

namespace Prism.Ioc
{
    public interface IContainerProvider
    {
        object Resolve(Type type);
        object Resolve(Type type, string name);
    }

    /// <summary>
    /// Only the members listed exist here. Prism's interface also has named forms, such as
    /// RegisterInstance and IsRegistered with a name, so code that calls those will not compile
    /// against this stub.
    /// </summary>
    public interface IContainerRegistry
    {
        IContainerRegistry RegisterInstance(Type type, object instance);
        IContainerRegistry RegisterSingleton(Type from, Type to);
        IContainerRegistry Register(Type from, Type to);
        IContainerRegistry Register(Type from, Type to, string name);
        IContainerRegistry RegisterScoped(Type from, Type to);
        IContainerRegistry Register(Type type, Func<IContainerProvider, object> factoryMethod);
        bool IsRegistered(Type type);
    }

    public static class ContainerProviderExtensions
    {
        public static T Resolve<T>(this IContainerProvider provider) => (T)provider.Resolve(typeof(T));
        public static T Resolve<T>(this IContainerProvider provider, string name) => (T)provider.Resolve(typeof(T), name);
    }

    public static class ContainerRegistryExtensions
    {
        public static IContainerRegistry Register<TFrom, TTo>(this IContainerRegistry r) where TTo : TFrom => r.Register(typeof(TFrom), typeof(TTo));
        public static IContainerRegistry Register<TFrom, TTo>(this IContainerRegistry r, string name) where TTo : TFrom => r.Register(typeof(TFrom), typeof(TTo), name);
        public static IContainerRegistry Register<T>(this IContainerRegistry r, Func<IContainerProvider, object> factoryMethod) => r.Register(typeof(T), factoryMethod);
        public static IContainerRegistry RegisterScoped<TFrom, TTo>(this IContainerRegistry r) where TTo : TFrom => r.RegisterScoped(typeof(TFrom), typeof(TTo));
        public static IContainerRegistry RegisterScoped<T>(this IContainerRegistry r) => r.RegisterScoped(typeof(T), typeof(T));
        public static IContainerRegistry RegisterSingleton<T>(this IContainerRegistry r) => r.RegisterSingleton(typeof(T), typeof(T));
        public static IContainerRegistry RegisterSingleton<TFrom, TTo>(this IContainerRegistry r) where TTo : TFrom => r.RegisterSingleton(typeof(TFrom), typeof(TTo));
        public static IContainerRegistry RegisterInstance<T>(this IContainerRegistry r, T instance) => r.RegisterInstance(typeof(T), instance);
    }
}

namespace Prism.Unity.Ioc
{
    using Prism.Ioc;

    /// <summary>Both Prism 7 container interfaces over one Unity container.</summary>
    public class UnityContainerExtension : IContainerProvider, IContainerRegistry
    {
        public UnityContainerExtension(IUnityContainer container) { Instance = container; }
        public IUnityContainer Instance { get; }

        public object Resolve(Type type) => Instance.Resolve(type, null);
        public object Resolve(Type type, string name) => Instance.Resolve(type, name);
        public IContainerRegistry RegisterInstance(Type type, object instance) { Instance.RegisterInstance(type, null, instance, new ContainerControlledLifetimeManager()); return this; }
        public IContainerRegistry RegisterSingleton(Type from, Type to) { Instance.RegisterType(from, to, null, new ContainerControlledLifetimeManager()); return this; }
        public IContainerRegistry Register(Type from, Type to) { Instance.RegisterType(from, to, null, null); return this; }
        public IContainerRegistry Register(Type from, Type to, string name) { Instance.RegisterType(from, to, name, null); return this; }
        public IContainerRegistry RegisterScoped(Type from, Type to) { Instance.RegisterType(from, to, null, new HierarchicalLifetimeManager()); return this; }
        public IContainerRegistry Register(Type type, Func<IContainerProvider, object> factoryMethod)
        {
            Instance.RegisterFactory(type, null, c => factoryMethod(this), null);
            return this;
        }
        public bool IsRegistered(Type type) => Instance.IsRegistered(type);
    }
}
