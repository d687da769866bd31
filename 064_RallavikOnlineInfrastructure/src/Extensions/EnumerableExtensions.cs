/*
 * LINQ-style helpers over sequences: a last-key-wins dictionary, filtered lists, dropping the
 * final element, the minimum by a projected key, a side-effect pass-through, single-element tests,
 * comma joining and an order-sensitive hash. Most read the source once. SkipLast and Apply are
 * lazy and do nothing until their result is enumerated.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace Rallavik.Online.Infrastructure.Extensions {
    public static class EnumerableExtensions {
        public static Dictionary<TKey, TSource> ToDistinctDictionary<TSource, TKey>(this IEnumerable<TSource> source,
            Func<TSource, TKey> keySelector) {
            if (source == null) throw new ArgumentNullException(nameof(source));
            if (keySelector == null) throw new ArgumentNullException(nameof(keySelector));

            var dictionary = new Dictionary<TKey, TSource>();
            // Indexer assignment lets a repeated key replace the earlier element instead of
            // throwing as ToDictionary does: keys 1, 2, 1 give two entries, and key 1 holds the
            // third element.
            foreach (var element in source) dictionary[keySelector(element)] = element;
            return dictionary;
        }

        public static List<TSource> ToListWhere<TSource>(this IEnumerable<TSource> source,
            Func<TSource, bool> predicate) {
            if (source == null) throw new ArgumentNullException(nameof(source));
            if (predicate == null) throw new ArgumentNullException(nameof(predicate));

            if (predicate == (Func<TSource, bool>) (x => true)) return source.ToList();

            var list = new List<TSource>();

            // AddIf calls the predicate once per item and appends the item when it returns true,
            // keeping source order.
            foreach (var item in source) list.AddIf(item, predicate);

            return list;
        }

        /// <summary>Skips the last element of an IEnumerable.</summary>
        /// <param name="source">The source IEnumerable.</param>
        /// <typeparam name="T">The element type of the IEnumerable.</typeparam>
        public static IEnumerable<T> SkipLast<T>(this IEnumerable<T> source) {
            // Each value is yielded only after a following element is found, so the last one is
            // held back and never returned: [1, 2, 3] yields 1, 2, and empty or one-element input
            // yields nothing.
            using (var enumerator = source.GetEnumerator()) {
                if (enumerator.MoveNext()) {
                    var value = enumerator.Current;
                    while (enumerator.MoveNext()) {
                        yield return value;
                        value = enumerator.Current;
                    }
                }
            }
        }

        public static TSource MinBy<TSource, TKey>(this IEnumerable<TSource> source, Func<TSource, TKey> selector) {
            // A null comparer falls back to Comparer<TKey>.Default in the overload below.
            return MinBy(source, selector, null);
        }

        public static TSource MinBy<TSource, TKey>(this IEnumerable<TSource> source, Func<TSource, TKey> selector,
            IComparer<TKey> comparer) {
            if (source == null) throw new ArgumentNullException(nameof(source));
            if (selector == null) throw new ArgumentNullException(nameof(selector));
            comparer = comparer ?? Comparer<TKey>.Default;

            using (var sourceIterator = source.GetEnumerator()) {
                if (!sourceIterator.MoveNext()) throw new InvalidOperationException("Sequence contains no elements");
                var min = sourceIterator.Current;
                var minKey = selector(min);
                while (sourceIterator.MoveNext()) {
                    var candidate = sourceIterator.Current;
                    var candidateProjected = selector(candidate);
                    // Strict less-than keeps the first of equal keys, so keys 3, 1, 1 return the
                    // second element; the selector runs once per element.
                    if (comparer.Compare(candidateProjected, minKey) < 0) {
                        min = candidate;
                        minKey = candidateProjected;
                    }
                }

                return min;
            }
        }
        
        /// <summary>
        /// Gives the same result as the enumerator version but walks by index up to Count; an empty
        /// list also throws InvalidOperationException.
        /// </summary>
        public static TSource MinBy<TSource, TKey>(this IList<TSource> source, Func<TSource, TKey> selector, IComparer<TKey> comparer = null) {
            if (source == null) throw new ArgumentNullException(nameof(source));
            if (selector == null) throw new ArgumentNullException(nameof(selector));

            comparer ??= Comparer<TKey>.Default;

            if (source.Count == 0)
                throw new InvalidOperationException("Sequence contains no elements");

            var min = source[0];
            var minKey = selector(min);

            for (var i = 1; i < source.Count; i++)
            {
                var candidate = source[i];
                var candidateProjected = selector(candidate);
                if (comparer.Compare(candidateProjected, minKey) < 0)
                {
                    min = candidate;
                    minKey = candidateProjected;
                }
            }

            return min;
        }

        #region ForEach
        /// <summary>
        /// Lazy: applyMethod runs on each item just before it is yielded and again on every
        /// re-enumeration, and never runs if the result is not enumerated.
        /// </summary>
        public static IEnumerable<T> Apply<T>(this IEnumerable<T> items, Action<T> applyMethod) {
            foreach (var item in items) {
                applyMethod(item);
                yield return item;
            }
        }
        #endregion

        #region IEnumerable / IEnumerator extensions
        public static bool HasSingle<T>(this IEnumerable<T> sequence, out T value) {
            // Lists answer from Count without enumerating; other sequences are read at most two
            // elements deep, which is enough to tell one element from more.
            if (sequence is IList<T> list) {
                if (list.Count == 1) {
                    value = list[0];
                    return true;
                }
            } else {
                using (var enumerator = sequence.GetEnumerator()) {
                    if (enumerator.MoveNext()) {
                        value = enumerator.Current;
                        if (!enumerator.MoveNext()) {
                            return true;
                        }
                    }
                }
            }

            // Reached for empty or longer input; value is reset here because the enumerator path
            // may already have set it to the first element.
            value = default;
            return false;
        }
        #endregion

        #region Comma delimited string
        /// <summary>
        /// string.Join writes null items as empty text: [1, 2] gives "1 , 2", or "1,2" without
        /// spaces.
        /// </summary>
        public static string ToCommaDelimitedString<T>(this IEnumerable<T> source, bool includeSpaceAroundComma = true) =>
            string.Join(includeSpaceAroundComma ? " , " : ",", source);

        /// <summary>
        /// As above; with enquote each item stands in double quotes ("\"a\" , \"b\""). 054's
        /// ConnectionAudit lists database ids and relay addresses this way.
        /// </summary>
        public static string ToCommaDelimitedString<T>(this IEnumerable<T> source, bool enquote, bool includeSpaceAroundComma = true) =>
            string.Join(includeSpaceAroundComma ? " , " : ",", enquote ? source.Select(item => "\"" + item + "\"") : source.Select(item => (object)item));
        
        /// <summary>
        /// The hash depends on order: starting from a fixed seed, each step multiplies the running
        /// value by 397 and adds the item's hash, so [1, 2] and [2, 1] differ.
        /// </summary>
        public static int GetSequenceHashCode<TItem>(this IEnumerable<TItem> list) {
            const int emptyListHashCode = 757602046; 
            
            // Null or default items add 0, and unchecked lets the product wrap on overflow; a null
            // list returns 0, while an empty list returns the seed.
            return list == null ? default : list.Aggregate(emptyListHashCode, (current, item) => unchecked(current * 397 + (Equals(item, default(TItem)) ? 0 : item.GetHashCode())));
        }
        #endregion
    }
}
