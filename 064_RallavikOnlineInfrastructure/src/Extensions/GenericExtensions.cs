using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace Rallavik.Online.Infrastructure.Extensions {
    public static class GenericExtensions {
        private static readonly Dictionary<Type, TypeConverter> CachedTypeConverters =
            new Dictionary<Type, TypeConverter>();

        private static readonly char[] CommaDelimiterCharacter = ",".ToCharArray();
        
        /// <summary>
        /// True when type is T, derives from T or implements T.
        /// </summary>
        public static bool IsOfType<T>(this Type type) {
            return typeof(T).IsAssignableFrom(type);
        }
        
        public static bool IsOneOf<T>(this T caller, params T[] elements) {
            // Uses default equality, via Contains.
            return elements.Contains(caller);
        }

        public static bool IsOneOf<T>(this T caller, IEnumerable<T> elements) {
            return elements.Contains(caller);
        }

        public static T GetDefault<T>() where T : new() {
            // Only collection types get a fresh instance. Other types get default, which is null
            // for reference types.
            return typeof(IEnumerable).IsAssignableFrom(typeof(T)) ? new T() : default;
        }

        /// <summary>
        /// Inclusive by default. For 5 with bounds 1 and 5, inclusive gives true and exclusive
        /// gives false.
        /// </summary>
        public static bool IsBetween<T>(this T item, in T start, in T end, in bool isInclusive = true)
         where T : IComparable, IComparable<T> {
            var comparer = Comparer<T>.Default;
            return isInclusive
                ? comparer.Compare(item, start) >= 0 && comparer.Compare(item, end) <= 0
                : comparer.Compare(item, start) > 0 && comparer.Compare(item, end) < 0;
        }

        public static T Max<T>(this Comparer<T> comparer, in T first, in T second) {
            // On ties, second is returned.
            return comparer.Compare(first, second) > 0 ? first : second;
        }

        public static T Min<T>(this Comparer<T> comparer, in T first, in T second) {
            // On ties, second is returned.
            return comparer.Compare(first, second) < 0 ? first : second;
        }
        
         /// <summary>
        ///     Concats the specified 1DArray with target 1DArray.
        /// </summary>
        /// <typeparam name="T">Type of elements in array.</typeparam>
        /// <param name="second">The second 1DArray.</param>
        /// <param name="first">The first 1DArray.</param>
        public static T[] Concat<T>(ref T[] first, in T[] second)
        {
            //Validate
            if (first == null) throw new ArgumentNullException($"{nameof(first)}");
            if (second == null) throw new ArgumentNullException($"{nameof(second)}");

            //Increase
            var previousLength = first.Length;

            // Resizing reallocates the array, so the caller's ref variable ends up pointing at the
            // new array. That array is also the one returned.
            Array.Resize(ref first, first.Length + second.Length);

            // The second array is copied after the original length. For example, [1,2] plus [3]
            // gives [1,2,3].
            Array.Copy(second, 0, first, previousLength, second.Length);

            return first;
        }
        
        
        #region SimpleExtensions.cs

        /// <summary>
        /// Adds an element to the sequence if a predicate is true of the element.
        /// </summary>
        /// <typeparam name="T">The element type of the sequence.</typeparam>
        /// <param name="source">The source sequence.</param>
        /// <param name="item">The item to be added.</param>
        /// <param name="condition">The condition to determine whether or not the item should be added.</param>
        public static void AddIf<T>(this ICollection<T> source, in T item, Func<T, bool> condition) {
            if (condition(item)) {
                source.Add(item);
            }
        }
        #endregion

        public static T LastOrDefaultInArray<T>(this T[] source) {
            // An empty array returns default instead of throwing.
            return source.Length == 0 ? default : source[source.Length - 1];
        }

        public static bool HasItems<T>(this ICollection<T> list) {
            return list.Count > 0;
        }

        public static bool IsEmpty<T>(this ICollection<T> list) {
            return list.Count == 0;
        }

        public static bool HasValueAnd<T>(this T? target, Func<T, bool> func) where T: struct => target.HasValue && func(target.Value);

        public static bool HasValueAndTrue(this bool? target) => target.HasValue && target.Value;

        public static T ConvertTo<T>(this object value) {
            // A value already of type T is returned without conversion.
            if (value is T result) return result;

            var type = typeof(T);
            TypeConverter converter;
            lock (CachedTypeConverters) {
                if (!CachedTypeConverters.TryGetValue(type, out converter)) {
                    converter = TypeDescriptor.GetConverter(type);
                    CachedTypeConverters.Add(type, converter);
                }
            }

            // Parsing uses the invariant culture, so "1.5" converts the same way under any current
            // culture.
            return (T) converter.ConvertFromInvariantString(value.ToString());
        }

        public static List<T> ParseCommaSeparatedString<T>(this string source) {
            // Parts are not trimmed, so "1, 2" passes " 2" to the converter.
            return source.Split(CommaDelimiterCharacter).Select(x => x.ConvertTo<T>()).ToList();
        }

        /// <summary>
        /// Sets the value under the key, adding the key when it is missing.
        /// </summary>
        public static void AddOrUpdate<TKey, TValue>(this IDictionary<TKey, TValue> dictionary, TKey key, TValue value) {
            dictionary[key] = value;
        }

        /// <summary>
        /// Keeps a changed item in the key's list of changes: the item is listed once, and taken off again (the key with
        /// its last item) when it equals its original value.
        /// </summary>
        public static void AddOrRemove<TKey, T>(this IDictionary<TKey, List<T>> dictionary, TKey key, T changed, T original) {
            if (!dictionary.TryGetValue(key, out var changes)) {
                changes = new List<T>();
                dictionary.Add(key, changes);
            }
            changes.RemoveAll(item => ReferenceEquals(item, changed));
            if (!Equals(changed, original)) {
                changes.Add(changed);
            }
            if (changes.Count == 0) {
                dictionary.Remove(key);
            }
        }
}
}
