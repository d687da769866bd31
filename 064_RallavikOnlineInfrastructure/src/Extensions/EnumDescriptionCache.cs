/*
 * Two-way cache between enum values and their [Description] texts. A miss in either direction
 * scans every member of the enum type and stores all described members in both dictionaries, so
 * the first lookup for a type also fills the opposite direction. Concurrent callers may scan the
 * same type at once; they write identical entries.
 */
using System;
using System.Collections.Concurrent;
using System.ComponentModel;
using System.Linq;

namespace Rallavik.Online.Infrastructure.Extensions {
    public class EnumDescriptionCache {
        /// <summary>
        /// Maps a value to its bare description; values without a [Description] are never stored,
        /// so each lookup for them repeats the scan and throws again.
        /// </summary>
        private readonly ConcurrentDictionary<Enum, string> _descriptionAttributeCacheByEnum =
            new ConcurrentDictionary<Enum, string>();

        /// <summary>
        /// Keys join the type's full name and the description, e.g. "Shop.Color.Red light", so
        /// equal descriptions in different enums stay apart.
        /// </summary>
        private readonly ConcurrentDictionary<string, Enum> _enumCacheByFullDescription = new ConcurrentDictionary<string, Enum>();

        public string GetOrCacheEnumDescription(Enum @enum) {
            if (_descriptionAttributeCacheByEnum.TryGetValue(@enum, out var addendum))
                return addendum;

            var type = @enum.GetType();

            foreach (var val in Enum.GetValues(type).Cast<Enum>().ToArray()) {
                var name = Enum.GetName(type, val);
                var fi = type.GetField(name);
                if (fi != null) {
                    if (Attribute.GetCustomAttribute(fi, typeof(DescriptionAttribute)) is DescriptionAttribute attr
                    ) {
                        var fullDescription = GetFullEnumDescription(type, attr.Description);
                        _enumCacheByFullDescription[fullDescription] = val;
                        _descriptionAttributeCacheByEnum[val] = attr.Description;

                        // CompareTo returns 0 only for the requested member's value, which picks
                        // its text while the loop keeps caching the other members.
                        if (@enum.CompareTo(val) == 0) addendum = attr.Description;
                    }
                }
            }

            if (addendum == null) throw new InvalidOperationException($"No enum description found for `{type.FullName}`.");
            return addendum;
        }

        public Enum GetOrCacheEnumByDescription<TEnum>(string description) where TEnum : Enum {
            var type = typeof(TEnum);
            // Matching is exact and case-sensitive, so "red" does not find a member described as
            // "Red".
            var fullDescription = GetFullEnumDescription(type, description);
            if (_enumCacheByFullDescription.TryGetValue(fullDescription, out var enumValue))
                return enumValue;

            foreach (var val in Enum.GetValues(type).Cast<Enum>().ToArray()) {
                var name = Enum.GetName(type, val);
                var fi = type.GetField(name);
                if (fi != null) {
                    if (Attribute.GetCustomAttribute(fi, typeof(DescriptionAttribute)) is DescriptionAttribute attr
                    ) {
                        var enumDescription = GetFullEnumDescription(type, attr.Description);
                        _enumCacheByFullDescription[enumDescription] = val;
                        _descriptionAttributeCacheByEnum[val] = attr.Description;

                        // If two members share a description, the one with the larger value comes
                        // later from Enum.GetValues and wins both the cache entry and the result.
                        if (enumDescription == fullDescription) enumValue = val;
                    }
                }
            }

            if (enumValue == null)
                throw new InvalidOperationException($"No enum description in `{type.FullName}` enum matches `{description}` description.");

            return enumValue;
        }

        private string GetFullEnumDescription(Type type, string description) {
            return $@"{type.FullName}.{description}";
        }
    }
}
