// Base of the XSD classes that convert into the same-shaped class of another message version.
using System;
using System.Collections;
using System.Reflection;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common
{
    /// <summary>
    /// Converts an XSD class into the same-shaped class of another namespace by copying the
    /// serialized fields of equal name; nested values convert the same way.
    /// </summary>
    [Serializable]
    public abstract class ConvertToTypeBase : IConvertToType
    {
        /// <summary>
        /// Converts this instance into T through ConvertTo; the cast fails when the rules below
        /// produce an object that is not a T.
        /// </summary>
        public T ConvertToType<T>()
        {
            return (T)ConvertTo(this, typeof(T));
        }

        /// <summary>
        /// Rules are tried in order: null stays null, a value already of the target type is
        /// returned as the same object, then lists, then primitives, strings and enums, and finally
        /// any other class by copying its public instance fields by name.
        /// </summary>
        internal static object ConvertTo(object source, Type target)
        {
            if (source == null) return null;
            if (target.IsInstanceOfType(source)) return source;
            if (source is IList list && typeof(IList).IsAssignableFrom(target))
            {
                var targetList = (IList)Activator.CreateInstance(target);
                // The item type comes from the int indexer; an ArrayList's indexer returns object,
                // so its items are added unconverted.
                var itemType = ItemType(target);
                foreach (var item in list)
                    targetList.Add(itemType == null ? item : ConvertTo(item, itemType));
                return targetList;
            }
            if (target.IsPrimitive || target == typeof(string) || target.IsEnum && !source.GetType().IsEnum)
                return source;
            // Enum to enum maps by member name: a source value named X becomes the target's member
            // X, and Enum.Parse throws when the target has no such name.
            if (target.IsEnum)
                return Enum.Parse(target, source.ToString());
            var result = Activator.CreateInstance(target, true);
            const BindingFlags flags = BindingFlags.Public | BindingFlags.Instance;
            foreach (var sourceField in source.GetType().GetFields(flags))
            {
                var targetField = target.GetField(sourceField.Name, flags);
                // Source fields with no same-named target field are dropped, and target fields
                // with no source field keep their defaults.
                if (targetField == null) continue;
                var value = sourceField.GetValue(source);
                targetField.SetValue(result, value == null ? null : ConvertTo(value, targetField.FieldType));
            }
            return result;
        }

        private static Type ItemType(Type listType)
        {
            var indexer = listType.GetProperty("Item", new[] { typeof(int) });
            return indexer == null || indexer.PropertyType == typeof(object) ? null : indexer.PropertyType;
        }
    }
}
