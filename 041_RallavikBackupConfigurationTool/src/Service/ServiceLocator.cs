/*
 * Maps interface types to implementation types and caches the built objects. Types must be
 * registered before they are resolved, and each constructor parameter type counts as a separate
 * key.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Rallavik.Backup.ConfigurationTool.Service
{
    /// <summary>
    /// Holds one instance per registered interface, created on first Resolve through the
    /// implementation's widest constructor; its parameters are resolved the same way, and an
    /// unregistered optional parameter gets its default.
    /// </summary>
    public static class ServiceLocator
    {
        private static readonly Dictionary<Type, Type> Registrations = new Dictionary<Type, Type>();
        private static readonly Dictionary<Type, object> Instances = new Dictionary<Type, object>();

        public static void RegisterSingleton<TInterface, TImplementation>() where TImplementation : TInterface
        {
            Registrations[typeof(TInterface)] = typeof(TImplementation);
            // Dropping the cached object makes the next Resolve build the new implementation;
            // objects that already received the old one keep it.
            Instances.Remove(typeof(TInterface));
        }

        public static T Resolve<T>()
        {
            return (T)Resolve(typeof(T));
        }

        private static object Resolve(Type type)
        {
            object instance;
            // A cached object is returned as is, so every Resolve of a type after the first yields
            // the same instance.
            if (Instances.TryGetValue(type, out instance)) return instance;
            Type implementation;
            if (!Registrations.TryGetValue(type, out implementation))
                throw new InvalidOperationException("No implementation is registered for " + type.FullName);

            // Public and non-public constructors are both considered; the one with the most
            // parameters is used.
            var constructor = implementation.GetConstructors(System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.NonPublic)
                .OrderByDescending(c => c.GetParameters().Length).First();
            var arguments = constructor.GetParameters()
                .Select(p => Registrations.ContainsKey(p.ParameterType) || !p.IsOptional ? Resolve(p.ParameterType) : p.DefaultValue)
                .ToArray();
            instance = constructor.Invoke(arguments);
            // The built object is cached under the requested type, including objects built only as
            // another constructor's argument.
            Instances[type] = instance;
            return instance;
        }
    }
}
