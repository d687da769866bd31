using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using Dapper.FluentMap;
using Dapper.FluentMap.Dommel.Mapping;
using Dommel;

namespace Rallavik.Online.Infrastructure.ORM.Dapper.Dommel.FluentMappings;

/// <summary>
/// Property resolver for Dommel integrating support for Dapper FluentMap's Dommel.
/// </summary>
public class CustomDommelPropertyResolver : DefaultPropertyResolver
{
    /// <summary>
    /// Used only for types with no registered entity map.
    /// </summary>
    private static readonly IPropertyResolver DefaultResolver = new DefaultPropertyResolver();

    /// <summary>
    /// Filters the complex types out of the specified properties.
    /// </summary>
    /// <param name="properties">The properties to filter the complex types out of.</param>
    /// <returns>A sequence of non-complex type properties.</returns>
    protected override IEnumerable<PropertyInfo> FilterComplexTypes(IEnumerable<PropertyInfo> properties) =>
        from property in properties
        let propertyType = Nullable.GetUnderlyingType(property.PropertyType) ?? property.PropertyType
        where
            propertyType.GetTypeInfo().IsPrimitive ||
            propertyType.GetTypeInfo().IsEnum ||
            PrimitiveTypes.Contains(propertyType)
        select property;

    /// <summary>
    /// Resolves the column properties for the specified entity type.
    /// </summary>
    /// <param name="type">The entity type to resolve the columns properties for.</param>
    /// <returns>The resolved column properties for the entity type.</returns>
    public override IEnumerable<ColumnPropertyInfo> ResolveProperties(Type type)
    {
        // Retrieve the fluent entity map for the specified type if any are registered.
        if (FluentMapper.EntityMaps.TryGetValue(type, out var entityMap))
        {
            // Resolve all properties for the type that are not complex types.
            foreach (var property in FilterComplexTypes(type.GetProperties()))
            {
                // Matched by name, so a hidden member with the same name can match the wrong map
                // entry.
                var propertyMap = entityMap.PropertyMaps.FirstOrDefault(p => p.PropertyInfo.Name == property.Name);
                // No map found for the property or property is not set to be ignored.
                if (propertyMap is null || !propertyMap.Ignored)
                {
                    if (propertyMap is DommelPropertyMap dommelPropertyMap)
                    // Map is a Dommel property map; use its generated option.
                    {
                        // Uses the same generated-option order as the key resolver, so keys and
                        // columns agree.
                        yield return new ColumnPropertyInfo(property, dommelPropertyMap.GeneratedOption != System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.None ? dommelPropertyMap.GeneratedOption : dommelPropertyMap.Identity ? System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.Identity : System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.None);
                    }
                    else
                    // No Dommel property map; just yield the property.
                    {
                        yield return new ColumnPropertyInfo(property);
                    }
                }
                // If a map is found with the property set to be ignored, skip processing.
            }
        }
        else
        // No entity maps; defer to the default property resolver.
        {
            foreach (var column in DefaultResolver.ResolveProperties(type))
            {
                yield return column;
            }
        }
    }
}
