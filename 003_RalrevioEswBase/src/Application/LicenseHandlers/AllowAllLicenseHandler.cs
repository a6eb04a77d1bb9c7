using Ralrevio.Licenses.Types;
using Ralrevio.Esw.Base.Services;
using Ralrevio.Esw.Base.Services.License;
using Microsoft.AspNetCore.Mvc.Filters;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.LicenseHandlers
{
    /// <summary>
    /// Allows everything.
    /// </summary>
    /// <seealso cref="Ralrevio.Esw.Base.Application.LicenseHandlers.IAllowAllLicenseHandler" />
    public class AllowAllLicenseHandler : IAllowAllLicenseHandler

    {
        /// <summary>
        /// Initializes a new instance of the <see cref="AllowAllLicenseHandler"/> class.
        /// </summary>
        public AllowAllLicenseHandler()
        {
        }

        /// <summary>
        /// Validates the license.
        /// </summary>
        /// <param name="context">The context.</param>
        /// <param name="modules">The modules.</param>
        /// <param name="whitelistedQueryParams">The white listed query parameters.</param>
        public async Task ValidateLicense(ActionExecutingContext context, IEnumerable<InvoicingModule> modules, IEnumerable<string> whitelistedQueryParams = null)
        {
            await Task.CompletedTask;
        }
    }
}
