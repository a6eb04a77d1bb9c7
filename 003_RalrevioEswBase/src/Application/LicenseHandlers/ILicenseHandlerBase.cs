using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Mvc.Filters;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.LicenseHandlers
{
    /// <summary>
    /// Common license handler
    /// </summary>
    public interface ILicenseHandlerBase<TArguments>
    {
        /// <summary>
        /// Verifies whether license for specified process id and user id is valid.
        /// </summary>
        /// <param name="context">Request context.</param>
        /// <param name="arguments">Arguments for license validation.</param>
        Task ValidateLicense(ActionExecutingContext context, TArguments arguments);
    }
}
