using Ralrevio.Licenses.Types;
using Microsoft.AspNetCore.Mvc.Filters;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.LicenseHandlers
{
    /// <summary>
    /// Controller license handler.
    /// </summary>
    public interface ILicenseHandler
    {
        /// <summary>
        /// Validates the license.
        /// </summary>
        /// <param name="context">The context.</param>
        /// <param name="modules">The modules.</param>
        /// <param name="whitelistedQueryParams">The white listed query parameters.</param>
        Task ValidateLicense(
            ActionExecutingContext context,
            IEnumerable<InvoicingModule> modules,
            IEnumerable<string> whitelistedQueryParams = null);
    }
}
