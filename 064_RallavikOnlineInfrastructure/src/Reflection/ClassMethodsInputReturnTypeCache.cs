/*
 * At construction, reflects over the TClass methods that match the binding flags and predicate and
 * maps each method's first parameter type to its return type; methods without parameters are
 * skipped.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;

namespace Rallavik.Online.Infrastructure.Reflection;

public class ClassMethodsInputReturnTypeCache<TClass> where TClass : class
{
    public Dictionary<Type, Type> InputReturnTypesCache { get; set; } = new();

    public ClassMethodsInputReturnTypeCache(Func<MethodInfo, bool> methodPredicate = null, BindingFlags bindingFlags = BindingFlags.Public | BindingFlags.Instance)
    {
        methodPredicate ??= methodInfo => true;
        var typeMethods = typeof(TClass).GetMethods(bindingFlags).Where(methodPredicate);
        foreach (var typeMethod in typeMethods)
        {
            // A method without parameters has no input type and is skipped.
            var inputType = typeMethod.GetParameters().FirstOrDefault()?.ParameterType;
            if (inputType == null)
            {
                continue;
            }
            var outputType = typeMethod.ReturnType;
            // Add throws ArgumentException when two methods share a first parameter type, which
            // fails the constructor. The default flags also include public methods inherited from
            // object, so Equals maps object to bool.
            InputReturnTypesCache.Add(inputType, outputType);
        }
    }
}
