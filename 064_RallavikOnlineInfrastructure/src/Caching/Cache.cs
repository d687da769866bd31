using System;
using System.Runtime.Caching;

namespace Rallavik.Online.Infrastructure.Caching
{
    /// <summary>
    /// A named in-process cache (System.Runtime.Caching.MemoryCache) of values kept until deleted.
    /// Get of a missing key gives the type's default.
    /// </summary>
    public class Cache
    {
        private readonly MemoryCache _cache;
        private readonly object _lock = new object();

        public Cache(string name)
        {
            _cache = new MemoryCache(name);
        }

        public bool Contains(string key) => _cache.Contains(key);

        public T Get<T>(string key)
        {
            var value = _cache.Get(key);
            return value == null ? default(T) : (T)value;
        }

        public void Set<T>(string key, T value)
        {
            _cache.Set(key, value, ObjectCache.InfiniteAbsoluteExpiration);
        }

        public void Delete(string key)
        {
            _cache.Remove(key);
        }

        /// <summary>Adds one to the number under the key (a missing key counts as 0).</summary>
        public int Increment(string key)
        {
            lock (_lock)
            {
                var value = Get<int>(key) + 1;
                Set(key, value);
                return value;
            }
        }
    }
}
