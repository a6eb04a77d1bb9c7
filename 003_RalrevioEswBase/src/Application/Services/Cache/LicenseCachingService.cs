/*
 * Two-level cache for ESW licenses, keyed by company and product. Reads try the in-process memory
 * cache first, then the distributed cache, and copy distributed hits back into memory. Writes and
 * removals touch both levels so they stay in step. Entry lifetimes for each level come from the
 * "license" entry of the cache entries options.
 */
using Ralrevio.Esw.Base.Config;
using Ralrevio.Esw.Base.Domain;
using Ralrevio.Licenses.Types;
using Ralrevio.Utils;
using Microsoft.Extensions.Caching.Distributed;
using Microsoft.Extensions.Caching.Memory;
using Microsoft.Extensions.Options;
using System;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.Services.Cache
{
    /// <summary>
    /// Implementation of <see cref="ILicenseCachingService"/>.
    /// </summary>
    public class LicenseCachingService : ILicenseCachingService
    {
        private const string CacheOptionsKey = "license";

        private readonly IDistributedCache _distributedCache;

        private readonly CacheEntryOptions _cacheEntryOptions;

        private readonly IMemoryCache _memoryCache;

        /// <summary>
        /// Creates an instance of <see cref="LicenseCachingService"/>.
        /// </summary>
        /// <param name="memoryCache">Microsoft caching. Prvá úroveň uložiska.</param>
        /// <param name="cacheEntryOptions">Konfigurácia pre in-memory a distribuovaný cache store.</param>
        public LicenseCachingService(IDistributedCache distributedCache, IMemoryCache memoryCache, IOptions<CacheEntriesOptions> cacheEntryOptions)
        {
            _distributedCache = Check.NotNull(distributedCache, nameof(distributedCache));
            _memoryCache = Check.NotNull(memoryCache, nameof(memoryCache));
            // The options entry is looked up once here, and its DistributedCache and MemoryCache
            // settings apply to every later write.
            Check.NotNull(cacheEntryOptions, nameof(cacheEntryOptions)).Value.TryGetValue(CacheOptionsKey, out _cacheEntryOptions);
        }

        /// <inheritdoc />
        public async Task<ESWLicense> GetLicenseAsync(long companyId, Product applicationType)
        {
            string key = GetKey(companyId, applicationType);
            // A memory hit returns at once without touching the distributed cache.
            if (!_memoryCache.TryGetValue(key, out ESWLicense license))
            {
                license = await _distributedCache.GetAsync<ESWLicense>(key);

                // A distributed miss is not cached in memory, so the next call asks the
                // distributed cache again.
                if (license != null)
                {
                    _memoryCache.Set(key, license, _cacheEntryOptions.MemoryCache);
                }
            }
            return license;
        }

        /// <inheritdoc />
        public async Task RemoveLicense(long companyId, Product applicationType)
        {
            string key = GetKey(companyId, applicationType);
            // Both levels are cleared, so a later GetLicenseAsync finds nothing in either.
            _memoryCache.Remove(key);
            await _distributedCache.RemoveAsync(key);
        }

        /// <inheritdoc />
        public async Task SetLicenseAsync(long companyId, Product applicationType, ESWLicense license)
        {
            string key = GetKey(companyId, applicationType);
            _memoryCache.Set(key, license, _cacheEntryOptions.MemoryCache);
            await _distributedCache.SetAsync(key, license, _cacheEntryOptions.DistributedCache);
        }

        /// <summary>
        /// Company 42 gives a key starting "licenses:42:", followed by the string form of
        /// applicationType.
        /// </summary>
        private string GetKey(long companyId, Product applicationType) => $"licenses:{companyId}:{applicationType}";
    }
}
