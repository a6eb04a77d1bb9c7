using System.Collections.Generic;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.Services.Cache
{
    /// <summary>
    /// Service for caching ids of partners that are free for selected company.
    /// </summary>
    public interface IFreePartnersCacheService
    {
        /// <summary>
        /// Obtains free partners ids from cache.
        /// </summary>
        /// <param name="companyId">Current company id.</param>
        Task<IEnumerable<long>> GetFreePartnersIdsFromCache(long companyId);

        /// <summary>
        /// Does not try to load partner ids from cache but downloads the ids
        /// from (in charge of the service) web services and puts them in the cache.
        /// </summary>
        /// <param name="companyId">Current company id.</param>
        Task<IEnumerable<long>> LoadFreePartnersIds(long companyId);

        /// <summary>
        /// Adds free partner id to cache.
        /// </summary>
        /// <param name="companyId">Current company id.</param>
        /// <param name="partnerId">Free partners id.</param>
        Task AddFreePartnerIdAsync(long companyId, long partnerId);

        /// <summary>
        /// Sets the ids of free partners for the company in cache.
        /// It completely rewrites any previously saved free partners ids.
        /// </summary>
        /// <param name="companyId">Current company id.</param>
        /// <param name="partnerId">Free partners ids.</param>
        Task SetFreePartnerIdsAsync(long companyId, IEnumerable<long> partnerId);

        /// <summary>
        /// Deletes company's free partners ids from cache.
        /// </summary>
        /// <param name="companyId">Current company id.</param>
        Task RemoveFreePartnersIds(long companyId);
    }
}
