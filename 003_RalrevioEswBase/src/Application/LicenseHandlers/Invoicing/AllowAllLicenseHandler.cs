using Ralrevio.Esw.Base.Application.LicenseHandlers.Arguments;
using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Mvc.Filters;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.LicenseHandlers.Invoicing
{
    /// <summary>
    /// License handler that does not perform license validation
    /// and allows every action.
    /// </summary>
    public class AllowAllLicenseHandler : IAllowAllLicenseHandler
    {
        /// <summary>
        /// Allows all actions without any license check.
        /// </summary>
        /// <param name="context">Request context.</param>
        /// <param name="arguments">Not used <see langword="null"/>.</param>
        public async Task ValidateLicense(
            ActionExecutingContext context,
            InvoicingLicenseHandlerArgs arguments)
        {
            await Task.CompletedTask;
        }
    }
}
