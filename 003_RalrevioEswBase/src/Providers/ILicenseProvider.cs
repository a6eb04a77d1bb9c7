using Ralrevio.Esw.Base.Domain;
using Ralrevio.Licenses.Types;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Providers
{
    /// <summary>
    /// License provider.
    /// </summary>
    public interface ILicenseProvider
    {
        /// <summary>
        /// Gets <see cref="ESWLicense"/> from Licensing Service for company.
        /// </summary>
        /// <param name="applicationType">Application type.</param>
        /// <param name="companyId">Company id.</param>
        /// <returns>License object.</returns>
        Task<ESWLicense> GetLicenseOutsideApplicationContext(Product applicationType, long companyId);

        /// <summary>
        /// Gets <see cref="ESWLicense"/> from Licensing Service for company in current Application Context.
        /// </summary>
        /// <param name="applicationType">Application type.</param>
        /// <param name="companyId">Company id.</param>
        /// <returns>License object.</returns>
        Task<ESWLicense> GetLicenseAsync(Product applicationType, long companyId);
    }
}
