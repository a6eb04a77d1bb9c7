/*
 * Maps catalog keys to distributed-cache entry options; a catalog counts as cacheable only once
 * AddCacheOptions has registered options for it.
 */
using Microsoft.Extensions.Caching.Distributed;

namespace Ralrevio.Framework.UniCatalog
{
    internal class CacheOptionsProvider : ICacheOptionsProvider
    {
        private readonly Dictionary<string, DistributedCacheEntryOptions> _cacheOptions =
            new(StringComparer.OrdinalIgnoreCase);

        /// <summary>
        /// Throws KeyNotFoundException for catalogs without options, so callers check
        /// IsCacheAllowed first.
        /// </summary>
        public DistributedCacheEntryOptions GetOptions(CatalogKey catalogKey) => _cacheOptions[catalogKey];

        public bool IsCacheAllowed(CatalogKey catalogKey) => _cacheOptions.ContainsKey(catalogKey);

        internal void AddCacheOptions(CatalogKey catalogKey, DistributedCacheEntryOptions options)
            => _cacheOptions[catalogKey] = options;
    }
}
