using System;
using Enum = System.Enum;

namespace Rallavik.Online.Infrastructure.Extensions {
    /// <summary>
    /// Extension helpers for reading enum names, values, descriptions and display names.
    /// </summary>
    public static class EnumExtensions {
        
        /// <summary>
        /// Shared by every enum type, so it lives for the whole process.
        /// </summary>
        private static readonly EnumDescriptionCache _enumDescriptionCache = new EnumDescriptionCache();
        
        /// <summary>
        /// Gets the description of the enum value.
        /// If the description has not been cached, it will access all enum descriptions for the current enum and cache them
        /// </summary>
        /// <returns>THe description</returns>
        /// <exception cref="InvalidOperationException">Thrown when there is no description found for current enum.</exception>
        public static string GetDescription(this Enum value) => _enumDescriptionCache.GetOrCacheEnumDescription(value);

        /// <summary>
        /// Gets the enum value by a given description.
        /// </summary>
        /// <param name="description">The enum description.</param>
        /// <returns>An enum if match gets found, or throws InvalidOperationException</returns>
        /// <remarks>All descriptions for an enum are either already cached, or read and cached.</remarks>
        public static Enum GetEnumByDescription<TEnum>(string description) where TEnum : Enum => _enumDescriptionCache.GetOrCacheEnumByDescription<TEnum>(description);
        
        /// <summary>Gets the name of the enum value.</summary>
        /// <param name="enum">The enum value.</param>
        /// <returns>The name of the enum value.</returns>
        public static string GetName(this Enum @enum) => @enum.ToString("G");
        
        /// <summary>Gets the underlying value of the enum.</summary>
        /// <param name="enum">The enum value.</param>
        /// <returns>The string representation of the underlying value.</returns>
        public static string GetUnderlyingValue(this Enum @enum) => @enum.ToString("D");
        
        /// <summary>
        /// Get the display name for given enum value
        /// </summary>
        public static string GetDisplayName(this Enum enumValue) {
            if (enumValue == null)
                return string.Empty;

            // A combined flags value or an undefined value has no matching member, so it falls
            // back to ToString().
            var member = enumValue.GetType().GetMember(enumValue.ToString());
            if (member.Length == 0)
                return enumValue.ToString();

            // Only the first DisplayAttribute is used. A member without one falls back to its
            // name.
            var attributes = member[0].GetCustomAttributes(typeof(System.ComponentModel.DataAnnotations.DisplayAttribute), false);
            return attributes.Length == 0 ? enumValue.ToString() : ((System.ComponentModel.DataAnnotations.DisplayAttribute) attributes[0]).GetName();
        }
    }
}
