using Ralrevio.Esw.DesktopInternal.Sdk.Enums;
using Ralrevio.Esw.DesktopInternal.Sdk.Models.Companies;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Interfaces
{
    /// <summary>
    /// Takes the enum form of the application type, while IApiService takes its int value.
    /// </summary>
    public interface IRalrevioCompanyClient
    {
        /// <summary>
        /// Gets a user's companies.
        /// </summary>
        /// <param name="webApplicationType">Web application</param>
        /// <param name="registrationId">Registration Id</param>
        /// <returns>IEnumerable of companies.</returns>
        Task<IEnumerable<Company>> GetCompaniesAsync(WebApplicationType webApplicationType, string registrationId);
    }
}
