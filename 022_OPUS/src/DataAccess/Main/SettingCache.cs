using System;
using System.Collections.Generic;
using System.Runtime.Caching;

namespace OPUS.DataAccess.Main
{
    /// <summary>
    /// A process-wide in-memory cache for settings. Entries live for ExpirationTimeSpan, which is 1
    /// minute by default.
    /// </summary>
    public static class SettingCache
    {
        private const string CacheName = "SettingCache";

        private static MemoryCache _memoryCache = new MemoryCache(CacheName);
        private static TimeSpan _expirationTimeSpan = new TimeSpan(0, 1, 0);

        public static TimeSpan ExpirationTimeSpan
        {
            get { return _expirationTimeSpan; }
            // Only entries added after a change use the new span. Existing entries keep their
            // expiry time.
            set { _expirationTimeSpan = value; }
        }

        #region Methods

        public static T CacheData<T>(string pCacheKey) where T : class
        {
            // Returns null when the key is missing, expired, or holds a value of a different type.
            return _memoryCache[pCacheKey] as T;
        }
        /// <summary>
        /// Saves the data to cache, expiring after 
        /// the time in timer setting: default 1 minute.
        /// </summary>
        /// <param name="pCacheKey">The p cache key.</param>
        /// <param name="pData">The p data.</param>
        public static void SetCacheData(string pCacheKey, object pData)
        {
            MemoryCache cache = _memoryCache;
            if (pData == null)
            {
                // Passing null removes the key, since MemoryCache cannot store null values.
                cache.Remove(pCacheKey);
                return;
            }
            CacheItemPolicy policy = new CacheItemPolicy()
            {
                AbsoluteExpiration = new DateTimeOffset(DateTime.UtcNow.Add(_expirationTimeSpan))
            };
            // MemoryCache.Add leaves an existing entry in place and keeps its value and expiry.
            // Set replaces any existing entry with the new value and expiry.
            cache.Set(pCacheKey, pData, policy);
        }

        /// <summary>
        /// Clears the cache.
        /// </summary>
        public static void ClearCache()
        {
            // Replaces the whole cache instance, which drops every entry at once.
            _memoryCache.Dispose();
            _memoryCache = new MemoryCache(CacheName);
        }
        #endregion
    }
}
