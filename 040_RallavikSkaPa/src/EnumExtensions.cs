/*
 * Reads a custom attribute from the field that declares an enum value by looking the value's name
 * up through reflection.
 */
using System;
using System.Linq;

namespace Rallavik.SkaPa
{
    public static class EnumExtensions
    {
        /// <summary>
        /// Get TAttribute from value
        /// </summary>
        public static TAttribute GetAttribute<TAttribute>(this Enum value) where TAttribute : Attribute
        {
            var type = value.GetType();
            var name = Enum.GetName(type, value);

            // SingleOrDefault gives null when the field has no TAttribute and throws when it
            // carries more than one.
            return type.GetField(name)
                .GetCustomAttributes(false)
                .OfType<TAttribute>()
                .SingleOrDefault();
        }
    }
}
