// Replacement for Dommel's resolvers (package not served): which table, columns and keys an entity type maps to.
// Defaults follow Dommel's conventions: table = type name + "s" (or [Table]), column = property name (or [Column]),
// key = [Key] properties, else the property named "Id".
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Linq;
using System.Reflection;

namespace Dommel
{
    public class ColumnPropertyInfo
    {
        public ColumnPropertyInfo(PropertyInfo property, bool isKey = false)
            : this(property, isKey ? DatabaseGeneratedOption.Identity : DatabaseGeneratedOption.None)
        {
            if (isKey)
            {
                GeneratedOption = property.GetCustomAttribute<DatabaseGeneratedAttribute>()?.DatabaseGeneratedOption ?? DatabaseGeneratedOption.Identity;
            }
        }

        public ColumnPropertyInfo(PropertyInfo property, DatabaseGeneratedOption generatedOption)
        {
            Property = property ?? throw new ArgumentNullException(nameof(property));
            GeneratedOption = generatedOption;
        }

        public PropertyInfo Property { get; }
        public DatabaseGeneratedOption GeneratedOption { get; }
        public bool IsGenerated => GeneratedOption != DatabaseGeneratedOption.None;
    }

    public interface IKeyPropertyResolver
    {
        ColumnPropertyInfo[] ResolveKeyProperties(Type type);
    }

    public interface IPropertyResolver
    {
        IEnumerable<ColumnPropertyInfo> ResolveProperties(Type type);
    }

    public interface ITableNameResolver
    {
        string ResolveTableName(Type type);
    }

    public interface IColumnNameResolver
    {
        string ResolveColumnName(PropertyInfo propertyInfo);
    }

    public class DefaultKeyPropertyResolver : IKeyPropertyResolver
    {
        public virtual ColumnPropertyInfo[] ResolveKeyProperties(Type type)
        {
            var keys = Resolvers.Properties(type).Where(p => p.Property.GetCustomAttribute<KeyAttribute>() != null).Select(p => new ColumnPropertyInfo(p.Property, true)).ToArray();
            if (keys.Length == 0)
            {
                var id = type.GetProperties().FirstOrDefault(p => string.Equals(p.Name, "Id", StringComparison.OrdinalIgnoreCase));
                if (id != null)
                {
                    keys = new[] { new ColumnPropertyInfo(id, true) };
                }
            }
            if (keys.Length == 0)
            {
                throw new InvalidOperationException($"Could not find the key properties for type '{type.FullName}'.");
            }
            return keys;
        }
    }

    public class DefaultPropertyResolver : IPropertyResolver
    {
        private static readonly HashSet<Type> PrimitiveTypesSet = new HashSet<Type>
        {
            typeof(object), typeof(string), typeof(Guid), typeof(decimal), typeof(double), typeof(float),
            typeof(DateTime), typeof(DateTimeOffset), typeof(TimeSpan), typeof(byte[])
        };

        protected virtual HashSet<Type> PrimitiveTypes => PrimitiveTypesSet;

        public virtual IEnumerable<ColumnPropertyInfo> ResolveProperties(Type type)
        {
            foreach (var property in FilterComplexTypes(type.GetProperties()))
            {
                if (property.GetCustomAttribute<IgnoreAttribute>() == null && property.GetCustomAttribute<NotMappedAttribute>() == null && property.GetSetMethod() != null)
                {
                    yield return new ColumnPropertyInfo(property, property.GetCustomAttribute<DatabaseGeneratedAttribute>()?.DatabaseGeneratedOption ?? DatabaseGeneratedOption.None);
                }
            }
        }

        protected virtual IEnumerable<PropertyInfo> FilterComplexTypes(IEnumerable<PropertyInfo> properties)
        {
            foreach (var property in properties)
            {
                var type = Nullable.GetUnderlyingType(property.PropertyType) ?? property.PropertyType;
                if (type.IsPrimitive || type.IsEnum || PrimitiveTypes.Contains(type))
                {
                    yield return property;
                }
            }
        }
    }

    public class DefaultTableNameResolver : ITableNameResolver
    {
        public virtual string ResolveTableName(Type type)
        {
            var table = type.GetCustomAttribute<TableAttribute>();
            if (table != null)
            {
                return string.IsNullOrEmpty(table.Schema) ? table.Name : table.Schema + "." + table.Name;
            }
            return type.Name + "s";
        }
    }

    public class DefaultColumnNameResolver : IColumnNameResolver
    {
        public virtual string ResolveColumnName(PropertyInfo propertyInfo)
        {
            return propertyInfo.GetCustomAttribute<ColumnAttribute>()?.Name ?? propertyInfo.Name;
        }
    }

    /// <summary>Marks a property that Dommel neither reads nor writes.</summary>
    [AttributeUsage(AttributeTargets.Property)]
    public class IgnoreAttribute : Attribute
    {
    }

    /// <summary>The resolvers in force and the per-type results, as DommelMapper's static resolver methods give them.</summary>
    public static class Resolvers
    {
        private static readonly ConcurrentDictionary<Type, ColumnPropertyInfo[]> KeyCache = new ConcurrentDictionary<Type, ColumnPropertyInfo[]>();
        private static readonly ConcurrentDictionary<Type, ColumnPropertyInfo[]> PropertyCache = new ConcurrentDictionary<Type, ColumnPropertyInfo[]>();

        internal static IKeyPropertyResolver KeyPropertyResolver = new DefaultKeyPropertyResolver();
        internal static IPropertyResolver PropertyResolver = new DefaultPropertyResolver();
        internal static ITableNameResolver TableNameResolver = new DefaultTableNameResolver();
        internal static IColumnNameResolver ColumnNameResolver = new DefaultColumnNameResolver();

        internal static void ClearCaches()
        {
            KeyCache.Clear();
            PropertyCache.Clear();
        }

        public static ColumnPropertyInfo[] KeyProperties(Type type) => KeyCache.GetOrAdd(type, t => KeyPropertyResolver.ResolveKeyProperties(t));

        public static ColumnPropertyInfo[] Properties(Type type) => PropertyCache.GetOrAdd(type, t => PropertyResolver.ResolveProperties(t).ToArray());

        public static string Table(Type type, ISqlBuilder sqlBuilder)
        {
            var name = TableNameResolver.ResolveTableName(type);
            return string.Join(".", name.Split('.').Select(sqlBuilder.QuoteIdentifier));
        }

        public static string Column(PropertyInfo propertyInfo, ISqlBuilder sqlBuilder)
        {
            return sqlBuilder.QuoteIdentifier(ColumnNameResolver.ResolveColumnName(propertyInfo));
        }
    }
}
