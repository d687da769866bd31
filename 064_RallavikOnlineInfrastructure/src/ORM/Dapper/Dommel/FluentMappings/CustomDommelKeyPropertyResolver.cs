using System;
using System.Linq;
using System.Reflection;
using Dapper.FluentMap;
using Dapper.FluentMap.Dommel.Mapping;
using Dommel;

namespace Rallavik.Online.Infrastructure.ORM.Dapper.Dommel.FluentMappings;

/// <summary>
/// Key property resolver for Dommel integrating support for Dapper FluentMap's Dommel.
/// </summary>
public class CustomDommelKeyPropertyResolver : IKeyPropertyResolver
{
    /// <summary>
    /// Shared by every instance and used for types that have no Dommel entity map.
    /// </summary>
    private static readonly IKeyPropertyResolver DefaultResolver = new DefaultKeyPropertyResolver();

    /// <summary>
    /// Resolves the key properties for the specified entity type.
    /// </summary>
    /// <param name="type">The entity type to resolve the key properties for.</param>
    /// <returns>The resolved key properties for the entity type.</returns>
    public ColumnPropertyInfo[] ResolveKeyProperties(Type type)
    {
        // If no entity map is found, delegate to the default key property resolver.
        if (!FluentMapper.EntityMaps.TryGetValue(type, out var entityMap))
        {
            return DefaultResolver.ResolveKeyProperties(type);
        }

        // Other entity map kinds fall through to the default resolver at the end.
        if (entityMap is IDommelEntityMap)
        {
            // Resolve the key properties using the Dommel.FluentMap's entity map.
            var allPropertyMaps = entityMap.PropertyMaps.OfType<DommelPropertyMap>();
            // An explicit generated option wins; otherwise Identity maps to Identity and anything
            // else to None.
            var keys = allPropertyMaps
            .Where(e => e.Key)
            .Select(x => new ColumnPropertyInfo(x.PropertyInfo, x.GeneratedOption != System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.None ? x.GeneratedOption : x.Identity ? System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.Identity : System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.None))
            .ToArray();

            try
            {
                // Look for keys using Dommel's default resolver.
                // Required when not all primary keys are defined inside the estity map.
                var defaultKeyPropertyStrategy = DefaultResolver.ResolveKeyProperties(type).Where(x => allPropertyMaps.Count(y => y.PropertyInfo.Equals(x.Property)) == 0);
                // Resolve the keys; this makes sure both type properties and entity map properties are taken into account.
                keys = keys.Union(defaultKeyPropertyStrategy).ToArray();
            }
            catch
            {
                // A failing default resolver is ignored when the map already defines keys; only
                // having none at all is an error.
                if (keys.Length == 0)
                {
                    throw new InvalidOperationException($"Could not find the key properties for type '{type.FullName}'.");
                }
            }

            return keys;
        }

        // Delegate to the default key property resolver.
        return DefaultResolver.ResolveKeyProperties(type);
    }
}
