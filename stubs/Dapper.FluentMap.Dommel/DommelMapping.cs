// Replacement for Dapper.FluentMap.Dommel (package not served): Dommel-specific entity and property maps built on
// Dapper.FluentMap (served), the resolvers that hand those maps to Dommel, and ForDommel() that installs them.
// DommelTableAttribute/DommelColumnAttribute are the attribute form of the same mapping that the callers use.
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations.Schema;
using System.Linq;
using System.Reflection;
using Dapper.FluentMap.Configuration;
using Dapper.FluentMap.Mapping;
using Dommel;

namespace Dapper.FluentMap.Dommel.Mapping
{
    public interface IDommelEntityMap : IEntityMap
    {
        string TableName { get; }
    }

    public abstract class DommelEntityMap<TEntity> : EntityMapBase<TEntity, DommelPropertyMap>, IDommelEntityMap where TEntity : class
    {
        public string TableName { get; private set; }

        public void ToTable(string tableName) => TableName = tableName;

        public void ToTable(string tableName, string schemaName) => TableName = string.IsNullOrEmpty(schemaName) ? tableName : schemaName + "." + tableName;

        protected override DommelPropertyMap GetPropertyMap(PropertyInfo info) => new DommelPropertyMap(info);
    }

    public class DommelPropertyMap : PropertyMapBase<DommelPropertyMap>, IPropertyMap
    {
        public DommelPropertyMap(PropertyInfo info) : base(info)
        {
        }

        public bool Key { get; private set; }
        public bool Identity { get; set; }
        public DatabaseGeneratedOption GeneratedOption { get; set; }

        public DommelPropertyMap IsKey()
        {
            Key = true;
            return this;
        }

        public DommelPropertyMap IsIdentity()
        {
            Identity = true;
            return this;
        }

        public DommelPropertyMap SetGeneratedOption(DatabaseGeneratedOption option)
        {
            GeneratedOption = option;
            return this;
        }
    }

    /// <summary>Table name (and schema) of an entity class, for Dommel.</summary>
    [AttributeUsage(AttributeTargets.Class)]
    public class DommelTableAttribute : Attribute
    {
        public string Name { get; set; }
        public string Schema { get; set; }
    }

    /// <summary>Column name of an entity property, for Dommel.</summary>
    [AttributeUsage(AttributeTargets.Property)]
    public class DommelColumnAttribute : Attribute
    {
        public string Name { get; set; }
    }
}

namespace Dapper.FluentMap.Dommel.Resolvers
{
    using Dapper.FluentMap.Dommel.Mapping;

    public class DommelTableNameResolver : ITableNameResolver
    {
        private static readonly ITableNameResolver DefaultResolver = new DefaultTableNameResolver();

        public string ResolveTableName(Type type)
        {
            if (FluentMapper.EntityMaps.TryGetValue(type, out var map) && map is IDommelEntityMap dommelMap && !string.IsNullOrEmpty(dommelMap.TableName))
            {
                return dommelMap.TableName;
            }
            // The DommelTableAttribute lookup here, like the DommelColumnAttribute lookup in the
            // column resolver, has no counterpart in Dapper.FluentMap.Dommel, whose resolvers go
            // from the fluent map straight to Dommel's default resolvers.
            var attribute = type.GetCustomAttribute<DommelTableAttribute>();
            if (attribute != null)
            {
                return string.IsNullOrEmpty(attribute.Schema) ? attribute.Name : attribute.Schema + "." + attribute.Name;
            }
            return DefaultResolver.ResolveTableName(type);
        }
    }

    public class DommelColumnNameResolver : IColumnNameResolver
    {
        private static readonly IColumnNameResolver DefaultResolver = new DefaultColumnNameResolver();

        public string ResolveColumnName(PropertyInfo propertyInfo)
        {
            var type = propertyInfo.ReflectedType ?? propertyInfo.DeclaringType;
            if (type != null && FluentMapper.EntityMaps.TryGetValue(type, out var map))
            {
                var propertyMap = map.PropertyMaps.FirstOrDefault(p => p.PropertyInfo.Name == propertyInfo.Name);
                if (propertyMap != null && !string.IsNullOrEmpty(propertyMap.ColumnName))
                {
                    return propertyMap.ColumnName;
                }
            }
            return propertyInfo.GetCustomAttribute<DommelColumnAttribute>()?.Name ?? DefaultResolver.ResolveColumnName(propertyInfo);
        }
    }

    public class DommelKeyPropertyResolver : IKeyPropertyResolver
    {
        private static readonly IKeyPropertyResolver DefaultResolver = new DefaultKeyPropertyResolver();

        public ColumnPropertyInfo[] ResolveKeyProperties(Type type)
        {
            if (FluentMapper.EntityMaps.TryGetValue(type, out var map) && map is IDommelEntityMap)
            {
                var keys = map.PropertyMaps.OfType<DommelPropertyMap>().Where(p => p.Key)
                    .Select(p => new ColumnPropertyInfo(p.PropertyInfo, p.Identity ? DatabaseGeneratedOption.Identity : p.GeneratedOption)).ToArray();
                if (keys.Length > 0)
                {
                    return keys;
                }
            }
            return DefaultResolver.ResolveKeyProperties(type);
        }
    }

    public class DommelPropertyResolver : DefaultPropertyResolver
    {
        public override IEnumerable<ColumnPropertyInfo> ResolveProperties(Type type)
        {
            if (!FluentMapper.EntityMaps.TryGetValue(type, out var map))
            {
                return base.ResolveProperties(type);
            }
            return FilterComplexTypes(type.GetProperties())
                .Where(p => !map.PropertyMaps.Any(m => m.PropertyInfo.Name == p.Name && m.Ignored))
                .Select(p => new ColumnPropertyInfo(p));
        }
    }
}

namespace Dapper.FluentMap.Dommel
{
    using Dapper.FluentMap.Dommel.Resolvers;

    public static class FluentMapConfigurationExtensions
    {
        /// <summary>Makes Dommel read table names, column names, keys and properties from the fluent maps.</summary>
        public static FluentMapConfiguration ForDommel(this FluentMapConfiguration config)
        {
            DommelMapper.SetColumnNameResolver(new DommelColumnNameResolver());
            DommelMapper.SetKeyPropertyResolver(new DommelKeyPropertyResolver());
            DommelMapper.SetTableNameResolver(new DommelTableNameResolver());
            DommelMapper.SetPropertyResolver(new DommelPropertyResolver());
            return config;
        }
    }
}
