using System.Collections.Generic;

namespace Rallavik.Online.Infrastructure.Extensions
{
    public static class DictionaryExtensions
    {
        /// <summary>
        /// The value under the key, or the given default when the key is missing.
        /// </summary>
        public static TValue GetValueOrDefault<TKey, TValue>(this IDictionary<TKey, TValue> dictionary, TKey key, TValue defaultValue = default)
        {
            return dictionary.TryGetValue(key, out var value) ? value : defaultValue;
        }
    }
}
