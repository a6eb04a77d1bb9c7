using Ralrevio.Esw.Base.Config;
using Ralrevio.Esw.Base.Domain;
using Ralrevio.Esw.Base.Providers;
using Ralrevio.Utils;
using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.Caching.Distributed;
using Microsoft.Extensions.Options;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Text.Json;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.Services.Cache
{
    /// <summary>
    /// Implementation of <see cref="IFreePartnersCacheService"/> interface.
    /// </summary>
    public class FreePartnersCacheService : IFreePartnersCacheService
    {
        /// <summary>
        /// Key of the cache options entry; if it is missing, the options stay null and later cache
        /// writes fail.
        /// </summary>
        private const string CACHE_OPTIONS_KEY = "freePartners";

        /// <summary>
        /// Service pre distribuovane ulozisko dat, na ukladanie IDcok freepartnerov.
        /// </summary>
        private readonly IDistributedCache _distributedCache;

        /// <summary>
        /// Parametre pre konfiguraciu uloziska.
        /// </summary>
        private readonly CacheEntryOptions _cacheEntryOptions;

        private readonly IHttpResourceProvider _resourceProvider;

        /// <param name="distributedCache">Služba pre distribuované ukladanie dat.</param>
        /// <param name="cacheEntryOptions">Parametre pre distribuovný a in-memory cache store.  </param>
        /// <param name="resourceProvider">Služba pre pracovanie s HTTP requestami. </param>
        public FreePartnersCacheService(IDistributedCache distributedCache, IOptions<CacheEntriesOptions> cacheEntryOptions, IHttpResourceProvider resourceProvider)
        {
            _distributedCache = Check.NotNull(distributedCache, nameof(distributedCache));
            Check.NotNull(cacheEntryOptions, nameof(cacheEntryOptions)).Value.TryGetValue(CACHE_OPTIONS_KEY, out _cacheEntryOptions);
            _resourceProvider = Check.NotNull(resourceProvider, nameof(resourceProvider));
        }

        /// <summary>
        /// Prida ID freePartnera do cache.
        /// </summary>
        /// <param name="companyId">ID spolocnosti.</param>
        /// <param name="partnerId">Unikatne ID freepartnera.</param>
        public async Task AddFreePartnerIdAsync(long companyId, long partnerId)
        {
            // Reads, changes and writes the list without a lock, so two calls at once can lose an
            // ID.
            var partnerIds = (await GetFreePartnersIdsFromCache(companyId)).ToList();
            // A duplicate ID is skipped, yet the list is still written back, which refreshes the
            // entry.
            if (!partnerIds.Contains(partnerId))
            {
                partnerIds.Add(partnerId);
            }
            await _distributedCache
                 .SetAsync(GetKey(companyId), partnerIds, _cacheEntryOptions.DistributedCache);
        }

        /// <summary>
        /// Ziska IDcka freepartnerov z cache.
        /// </summary>
        /// <param name="companyId">ID spolocnosti.</param>
        /// <returns>Pole (list) IDciek partnerov z cache alebo prazdne pole</returns>
        public async Task<IEnumerable<long>> GetFreePartnersIdsFromCache(long companyId)
        {
            var cached = await _distributedCache.GetAsync<IEnumerable<long>>(GetKey(companyId));
            // A cache miss gives an empty sequence, never null.
            return cached ?? Enumerable.Empty<long>();
        }

        /// <summary>
        /// Ziska IDcka freepartnerov, prichadzajuce z cache, save z RP.
        /// </summary>
        /// <param name="companyId">Identificator spolocnosti.</param>
        /// <returns>Pole (list) IDciek partnerov.</returns>
        public async Task<IEnumerable<long>> LoadFreePartnersIds(long companyId)
        {
            var partnerIds = await GetFreePartnersIdsFromCache(companyId);

            // An empty cached list cannot be told apart from a miss, so a company with no free
            // partners asks the service every time.
            if (!partnerIds.Any())
            {
                // The result is not tied to companyId; the provider is expected to work out the
                // company from the request.
                var partners = await _resourceProvider.GetResourceAsync<IEnumerable<BasePartnerInfo>>("partners", "default", "free");
                // Any partners result that is null would throw here.
                partnerIds = partners.Select(p => p.Id);
                await SetFreePartnerIdsAsync(companyId, partnerIds);
            }
            return partnerIds;
        }

        /// <summary>
        /// Vymaze z cache IDcka freepartnerov.
        /// </summary>
        /// <param name="companyId">ID spolocnosti.</param>
        public async Task RemoveFreePartnersIds(long companyId)
        {
            await _distributedCache.RemoveAsync(GetKey(companyId));
        }

        /// <summary>
        /// Nastavenie pola IDciek freepartnerov do cache.
        /// </summary>
        /// <param name="companyId">ID spolocnosti.</param>
        /// <param name="partnerIds">Id freepartnera.</param>
        public async Task SetFreePartnerIdsAsync(long companyId, IEnumerable<long> partnerIds)
        {
            await _distributedCache
                 .SetAsync(GetKey(companyId), partnerIds.ToArray(), _cacheEntryOptions.DistributedCache);
        }

        /// <summary>
        /// The key is scoped per company, for example "freePartners:42".
        /// </summary>
        private string GetKey(long companyId) => $"freePartners:{companyId}";
    }
}
