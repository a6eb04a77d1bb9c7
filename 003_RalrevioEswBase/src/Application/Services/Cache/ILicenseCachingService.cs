using Ralrevio.Esw.Base.Domain;
using Ralrevio.Licenses.Types;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.Services.Cache
{ 
    /// <summary>
    /// Service for caching licenses.
    /// </summary>
    public interface ILicenseCachingService
    {
        /// <summary>
        /// Obtains license from cache.
        /// </summary>
        /// <param name="companyId">Current company id.</param>
        /// <param name="applicationType">Application type for license.</param>
        Task<ESWLicense> GetLicenseAsync(long companyId, Product applicationType);

        /// <summary>
        /// Adds license to cache.
        /// </summary>
        /// <param name="companyId">Current company id.</param>
        /// <param name="applicationType">Application type for license.</param>
        /// <param name="license">License.</param>
        Task SetLicenseAsync(long companyId, Product applicationType, ESWLicense license);

        /// <summary>
        /// Deletes license from cache.
        /// </summary>
        /// <param name="companyId">Current company id.</param>
        /// <param name="applicationType">Application type for license.</param>
        Task RemoveLicense(long companyId, Product applicationType);
    }
}
